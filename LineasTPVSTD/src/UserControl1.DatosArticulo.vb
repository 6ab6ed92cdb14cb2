' Wraps stored procedures of the management database, plus two lookups in the ticket-line grid,
' for the control. Each database function opens its own connection from
' My.Settings.ConexionGestion and binds typed parameters by name. It runs the procedure with
' ExecuteNonQuery and, in most of them, reads its return value before closing. LeeDatosEAN and
' LeeDatosCodigo also copy output parameters into class members such as DescripcionEAN, PrecioEAN
' and IvaEAN, so callers must read those members after the call and before the next lookup
' overwrites them. ExisteArticuloLineasTicket and ExisteLineaArticuloLineasTicket touch no
' database; they match rows already in LineasTicketRadGridView by article code and price.
Imports System.Data.SqlClient

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

#Region "ESTRUCTURA DE DATOS"


    ''' <summary>
    ''' Sends a serial number, the article, the document key (ejercicio, centro, serie, numero,
    ''' tipo) and the client to gestion_ActualizaNSerieCliente, and returns the procedure's return
    ''' value narrowed to Short. If the procedure throws, the exception reaches the caller after the
    ''' connection is closed, and no value is returned.
    ''' </summary>
    Function ActualizaNSerieCliente(ByVal NSerie As String, ByVal Articulo As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Tipo As Integer, ByVal Cliente As Integer) As Short

        ' Each call gets a new connection and closes it before returning. With the default
        ' SqlClient pooling, Close hands the physical connection back to the pool rather than
        ' ending it, so repeated calls stay cheap.
        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)

        ' A SqlException from Open is passed on to the caller, so the command never runs on a
        ' connection that is not open. The same pattern repeats in every method below.
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        ' With CommandType.StoredProcedure, SqlClient passes parameters by name. Each name below
        ' must therefore match the procedure's declaration exactly, while the order in which they
        ' are added does not matter.
        Comando.CommandText = "dbo.gestion_ActualizaNSerieCliente"
        Comando.CommandType = CommandType.StoredProcedure


        'Parámetro de entrada


        Dim parPNSerie As New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        parPNSerie.Value = NSerie
        Comando.Parameters.Add(parPNSerie)

        Dim parParticulo As New SqlClient.SqlParameter("@articulo", SqlDbType.NVarChar)
        parParticulo.Value = Articulo
        Comando.Parameters.Add(parParticulo)


        Dim parPEjercicio As New SqlClient.SqlParameter("@ejerdoc", SqlDbType.Int)
        parPEjercicio.Value = Ejercicio
        Comando.Parameters.Add(parPEjercicio)

        Dim parPCentro As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        parPCentro.Value = Centro
        Comando.Parameters.Add(parPCentro)


        ' No Size is given for this Char parameter, so SqlClient takes the length from the value;
        ' a serie of "A" is sent as one character.
        Dim parPSerie As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        parPSerie.Value = Serie
        Comando.Parameters.Add(parPSerie)

        Dim parPNumero As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Int)
        parPNumero.Value = Numero
        Comando.Parameters.Add(parPNumero)

        Dim parPTipoDoc As New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        parPTipoDoc.Value = Tipo
        Comando.Parameters.Add(parPTipoDoc)

        Dim parPCliente As New SqlClient.SqlParameter("@cliente", SqlDbType.Int)
        parPCliente.Value = Cliente
        Comando.Parameters.Add(parPCliente)


        ' The return value comes back into a Decimal-typed parameter. A RETURN 1 from the
        ' procedure reads back as Decimal 1, and the assignment below narrows it to Short 1. The
        ' "@RETURN_VALUE" name serves as the key used to read it back.
        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        Try
            Comando.ExecuteNonQuery()

            ' Assigning to the function name sets the result; the Return below hands it back after
            ' Finally has closed the connection.
            ActualizaNSerieCliente = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            conexion.Close()
        End Try
        Return ActualizaNSerieCliente

    End Function


    ''' <summary>
    ''' Asks gestion_ExisteTarjeta about a reference code and returns its return value, or 0 when
    ''' that value is DBNull.
    ''' </summary>
    Function ExisteTarjeta(ByVal Codigo As String) As Short


        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_ExisteTarjeta"
        Comando.CommandType = CommandType.StoredProcedure


        'Parámetro de entrada
        Dim parRefTarjeta As New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        parRefTarjeta.Value = Codigo
        Comando.Parameters.Add(parRefTarjeta)



        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)

        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)


        Try
            Comando.ExecuteNonQuery()

            ' The default of 0 is set first so that a DBNull return reads as 0. A non-null value
            ' goes through CInt and is then narrowed to Short, so anything outside -32768..32767
            ' raises an OverflowException.
            ExisteTarjeta = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                ExisteTarjeta = CInt(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            conexion.Close()
        End Try

        Return ExisteTarjeta


    End Function


    ''' <summary>
    ''' Sets the quantity of one ticket line through gestion_ActualizaCantidadTPV and returns the
    ''' procedure's return value as Short. The line is identified by ejercicio, centro, serie,
    ''' numero and the line number Nli.
    ''' </summary>
    Function ActualizaCantidadLinea(ByVal Cantidad As Double, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer) As Short


        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_ActualizaCantidadTPV"
        Comando.CommandType = CommandType.StoredProcedure


        'Parámetro de entrada
        Dim parPCantidad As New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        parPCantidad.Value = Cantidad
        Comando.Parameters.Add(parPCantidad)


        Dim parPEjercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        parPEjercicio.Value = Ejercicio
        Comando.Parameters.Add(parPEjercicio)

        Dim parPCentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        parPCentro.Value = Centro
        Comando.Parameters.Add(parPCentro)

        Dim parPSerie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        parPSerie.Value = Serie
        Comando.Parameters.Add(parPSerie)

        Dim parPNumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        parPNumero.Value = Numero
        Comando.Parameters.Add(parPNumero)

        Dim parPNli As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        parPNli.Value = Nli
        Comando.Parameters.Add(parPNli)

        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        Try
            Comando.ExecuteNonQuery()

            ' The Decimal return value is narrowed to Short here, after which Finally closes the
            ' connection whether or not the procedure succeeded.
            ActualizaCantidadLinea = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            conexion.Close()
        End Try

        Return ActualizaCantidadLinea

    End Function


    ''' <summary>
    ''' Uses the same line key as ActualizaCantidadLinea, but sets the line's price through
    ''' gestion_ActualizaPrecioTPV.
    ''' </summary>
    Function ActualizaPrecio(ByVal Precio As Double, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer) As Short

        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_ActualizaPrecioTPV"
        Comando.CommandType = CommandType.StoredProcedure


        'Parámetro de entrada

        Dim parPrecio As New SqlClient.SqlParameter("@precio", SqlDbType.Money)
        ' The Double price is sent as Money, which keeps four decimal places, so finer fractions
        ' of Precio do not reach the procedure.
        parPrecio.Value = Precio
        Comando.Parameters.Add(parPrecio)


        Dim parPEjercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        parPEjercicio.Value = Ejercicio
        Comando.Parameters.Add(parPEjercicio)

        Dim parPCentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        parPCentro.Value = Centro
        Comando.Parameters.Add(parPCentro)

        Dim parPSerie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        parPSerie.Value = Serie
        Comando.Parameters.Add(parPSerie)

        Dim parPNumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        parPNumero.Value = Numero
        Comando.Parameters.Add(parPNumero)

        Dim parPNli As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        parPNli.Value = Nli
        Comando.Parameters.Add(parPNli)

        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        Try
            Comando.ExecuteNonQuery()

            ActualizaPrecio = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            conexion.Close()
        End Try


        Return ActualizaPrecio

    End Function


    Function ActualizaStockArticulo(ByVal ArticuloLinea As String, ByVal CentroLinea As Integer, ByVal AlmacenLinea As Integer, ByVal Cantidadlinea As Double) As Short


        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_ActualizaStockActualArticulo"
        Comando.CommandType = CommandType.StoredProcedure

        Dim parPIdcodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.NVarChar)
        parPIdcodigo.Value = ArticuloLinea
        Comando.Parameters.Add(parPIdcodigo)


        Dim parPCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        parPCentro.Value = CentroLinea
        Comando.Parameters.Add(parPCentro)


        Dim parPAlmacen As New SqlClient.SqlParameter("@Almacen", SqlDbType.Int)
        parPAlmacen.Value = AlmacenLinea
        Comando.Parameters.Add(parPAlmacen)

        Dim parPCantidad As New SqlClient.SqlParameter("@actual", SqlDbType.Float)

        parPCantidad.Value = Cantidadlinea
        Comando.Parameters.Add(parPCantidad)


        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)

        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)
        Try
            Comando.ExecuteNonQuery()
        Finally
            conexion.Close()
        End Try

        ' The result is 0 whenever the procedure completes, whatever it returned; a failure
        ' reaches the caller only as an exception.
        Return 0

    End Function


    ''' <summary>
    ''' Scans the grid from the top for the first row that matches on three columns and returns that
    ''' row's column 8. Column 6 must equal the code after both sides are trimmed, column 9 must
    ''' equal Precio exactly, and column 10 must be 0. Example: code "A1 " with price 2.5 matches a
    ''' row holding "A1", 2.5 and 0, and a column 8 of 3 gives 3.
    ''' </summary>
    Function ExisteArticuloLineasTicket(ByVal CodigoArticuloLinea As String, ByVal Precio As Double) As Double
        For fila = 0 To LineasTicketRadGridView.Rows.Count - 1
            ' VB And does not short-circuit, so all three cell conversions run on every row. The
            ' Double comparison is exact, so 2.5 matches 2.5 but not 2.4999.
            If CodigoArticuloLinea.Trim = CStr(LineasTicketRadGridView.Rows(fila).Cells(6).Value).Trim And Precio = CDbl(LineasTicketRadGridView.Rows(fila).Cells(9).Value) And CDbl(LineasTicketRadGridView.Rows(fila).Cells(10).Value) = 0 Then
                Return LineasTicketRadGridView.Rows(fila).Cells(8).Value
            End If
        Next
        ' False converts to 0.0 for a Double result, so a caller cannot tell "no match" from a
        ' matching row whose column 8 holds 0.
        Return False
    End Function

    ''' <summary>
    ''' Applies the same three-way row match as ExisteArticuloLineasTicket but returns column 5 of
    ''' the first match, converted to Integer.
    ''' </summary>
    Function ExisteLineaArticuloLineasTicket(ByVal CodigoArticuloLinea As String, ByVal Precio As Double) As Integer
        For fila = 0 To LineasTicketRadGridView.Rows.Count - 1
            If CodigoArticuloLinea.Trim = CStr(LineasTicketRadGridView.Rows(fila).Cells(6).Value).Trim And Precio = CDbl(LineasTicketRadGridView.Rows(fila).Cells(9).Value) And CDbl(LineasTicketRadGridView.Rows(fila).Cells(10).Value) = 0 Then
                Return LineasTicketRadGridView.Rows(fila).Cells(5).Value
            End If
        Next
        ' False becomes 0 as an Integer, which is the not-found result.
        Return False

    End Function


    Function LeeDatosEAN(ByVal Codigo As String) As Integer

        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Dim RetornoValue As Short
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try

        Dim Cadena As String = ""
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_LeeDatosEAN"
        Comando.CommandType = CommandType.StoredProcedure

        Dim parPEanarticulo As New SqlClient.SqlParameter("@EAN", SqlDbType.NVarChar)
        parPEanarticulo.Value = Codigo
        Comando.Parameters.Add(parPEanarticulo)


        Dim parPCodigo As New SqlClient.SqlParameter("@codigo", SqlDbType.NVarChar)
        ' Variable-length output parameters need an explicit Size or SqlClient rejects the
        ' command. The sizes 50 and 250 set the most characters the procedure can hand back here.
        parPCodigo.Value = Cadena.PadLeft(50)
        parPCodigo.Size = 50
        parPCodigo.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPCodigo)

        Dim parPDescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.Char)
        parPDescripcion.Value = Cadena.PadLeft(250)
        parPDescripcion.Size = 250
        parPDescripcion.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPDescripcion)

        Dim parPIva As New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        parPIva.Value = 0
        parPIva.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPIva)

        Dim parPFormaVenta As New SqlClient.SqlParameter("@formaventa", SqlDbType.Int)
        parPFormaVenta.Value = 0
        parPFormaVenta.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPFormaVenta)

        Dim parPPrecio As New SqlClient.SqlParameter("@pvptpv", SqlDbType.Money)
        parPPrecio.Value = 0
        parPPrecio.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPPrecio)


        Dim parPStockMinimo As New SqlClient.SqlParameter("@stockmini", SqlDbType.Int)
        parPStockMinimo.Value = 0
        parPStockMinimo.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPStockMinimo)


        ' The output named @idserigrafia is the one that fills DiasAvisoCaducidadEAN below.
        Dim parPDiasAvisoCaducidad As New SqlClient.SqlParameter("@idserigrafia", SqlDbType.Int)
        parPDiasAvisoCaducidad.Value = 0
        parPDiasAvisoCaducidad.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPDiasAvisoCaducidad)

        Dim parPMarca As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        parPMarca.Value = 0
        parPMarca.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPMarca)


        Dim parPNSerie As New SqlClient.SqlParameter("@controlnserie", SqlDbType.Bit)
        parPNSerie.Value = False
        parPNSerie.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPNSerie)

        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        ' On failure, the connection is closed before the exception is rethrown. On success, it
        ' stays open while the outputs are copied and is closed at the end.
        Try
            Comando.ExecuteNonQuery()
        Catch
            conexion.Close()
            Throw
        End Try

        ' Every member is reset before its DBNull check. An output the procedure leaves null
        ' therefore yields a blank or zero, not the value left from the article read before.
        CodigoEAN = ""
        If Not IsDBNull(Comando.Parameters("@codigo").Value) Then
            CodigoEAN = Comando.Parameters("@codigo").Value
        End If
        DescripcionEAN = ""
        If Not IsDBNull(Comando.Parameters("@descripcion").Value) Then
            DescripcionEAN = Comando.Parameters("@descripcion").Value
        End If

        IvaEAN = 0
        If Not IsDBNull(Comando.Parameters("@iva").Value) Then
            IvaEAN = Comando.Parameters("@iva").Value
        End If

        FormaVentaEAN = 0
        If Not IsDBNull(Comando.Parameters("@formaventa").Value) Then
            FormaVentaEAN = Comando.Parameters("@formaventa").Value
        End If

        PrecioEAN = 0

        If Not IsDBNull(Comando.Parameters("@pvptpv").Value) Then
            PrecioEAN = Comando.Parameters("@pvptpv").Value
        End If

        StockminimoEAN = 0
        If Not IsDBNull(Comando.Parameters("@stockmini").Value) Then
            ' The integer outputs for minimum stock and @idserigrafia go through CDbl before being
            ' stored.
            StockminimoEAN = CDbl(Comando.Parameters("@stockmini").Value)
        End If

        DiasAvisoCaducidadEAN = 0
        If Not IsDBNull(Comando.Parameters("@idserigrafia").Value) Then
            DiasAvisoCaducidadEAN = CDbl(Comando.Parameters("@idserigrafia").Value)
        End If

        MarcaEAN = 0

        If Not IsDBNull(Comando.Parameters("@idmarca").Value) Then
            MarcaEAN = Comando.Parameters("@idmarca").Value
        End If

        ControlNumeroSerieEAN = False

        If Not IsDBNull(Comando.Parameters("@controlnserie").Value) Then
            ControlNumeroSerieEAN = Comando.Parameters("@controlnserie").Value
        End If

        ' The return value goes through CInt into a Short and is widened back to Integer on
        ' return, so it must fit in -32768..32767.
        RetornoValue = 0
        If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
            RetornoValue = CInt(Comando.Parameters("@RETURN_VALUE").Value)
        End If

        conexion.Close()

        Return RetornoValue

    End Function

    ''' <summary>
    ''' Performs the same lookup as LeeDatosEAN, but by article code, through
    ''' gestion_LeeDatosCodigo. CodigoEAN is never assigned here, so it keeps whatever the last
    ''' LeeDatosEAN call left.
    ''' </summary>
    Function LeeDatosCodigo(ByVal Codigo As String) As Integer

        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Dim RetornoValue As Short
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try

        Dim Cadena As String = ""
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_LeeDatosCodigo"
        Comando.CommandType = CommandType.StoredProcedure

        ' Here @codigo is an input carrying the lookup key, whereas in LeeDatosEAN the same name
        ' is an output.
        Dim parPCodigo As New SqlClient.SqlParameter("@codigo", SqlDbType.NVarChar)
        parPCodigo.Value = Codigo
        Comando.Parameters.Add(parPCodigo)

        Dim parPDescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.Char)
        parPDescripcion.Value = Cadena.PadLeft(250)
        parPDescripcion.Size = 250
        parPDescripcion.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPDescripcion)

        Dim parPIva As New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        parPIva.Value = 0
        parPIva.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPIva)

        Dim parPFormaVenta As New SqlClient.SqlParameter("@formaventa", SqlDbType.Int)
        parPFormaVenta.Value = 0
        parPFormaVenta.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPFormaVenta)

        Dim parPPrecio As New SqlClient.SqlParameter("@pvptpv", SqlDbType.Money)
        parPPrecio.Value = 0
        parPPrecio.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPPrecio)


        Dim parPStockMinimo As New SqlClient.SqlParameter("@stockmini", SqlDbType.Int)
        parPStockMinimo.Value = 0
        parPStockMinimo.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPStockMinimo)


        Dim parPDiasAvisoCaducidad As New SqlClient.SqlParameter("@idserigrafia", SqlDbType.Int)
        parPDiasAvisoCaducidad.Value = 0
        parPDiasAvisoCaducidad.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPDiasAvisoCaducidad)

        Dim parPMarca As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        parPMarca.Value = 0
        parPMarca.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPMarca)


        Dim parPNSerie As New SqlClient.SqlParameter("@controlnserie", SqlDbType.Bit)
        parPNSerie.Value = False
        parPNSerie.Direction = ParameterDirection.Output
        Comando.Parameters.Add(parPNSerie)

        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        Try
            Comando.ExecuteNonQuery()
        Catch
            conexion.Close()
            Throw
        End Try


        ' As in LeeDatosEAN, each member gets its default first, so a null output never leaves an
        ' earlier article's value behind.
        DescripcionEAN = ""
        If Not IsDBNull(Comando.Parameters("@descripcion").Value) Then
            DescripcionEAN = Comando.Parameters("@descripcion").Value
        End If

        IvaEAN = 0
        If Not IsDBNull(Comando.Parameters("@iva").Value) Then
            IvaEAN = Comando.Parameters("@iva").Value
        End If

        FormaVentaEAN = 0
        If Not IsDBNull(Comando.Parameters("@formaventa").Value) Then
            FormaVentaEAN = Comando.Parameters("@formaventa").Value
        End If

        PrecioEAN = 0

        If Not IsDBNull(Comando.Parameters("@pvptpv").Value) Then
            PrecioEAN = Comando.Parameters("@pvptpv").Value
        End If

        StockminimoEAN = 0
        If Not IsDBNull(Comando.Parameters("@stockmini").Value) Then
            StockminimoEAN = CDbl(Comando.Parameters("@stockmini").Value)
        End If

        DiasAvisoCaducidadEAN = 0
        If Not IsDBNull(Comando.Parameters("@idserigrafia").Value) Then
            DiasAvisoCaducidadEAN = CDbl(Comando.Parameters("@idserigrafia").Value)
        End If

        MarcaEAN = 0

        If Not IsDBNull(Comando.Parameters("@idmarca").Value) Then
            MarcaEAN = Comando.Parameters("@idmarca").Value
        End If

        ControlNumeroSerieEAN = False

        If Not IsDBNull(Comando.Parameters("@controlnserie").Value) Then
            ControlNumeroSerieEAN = Comando.Parameters("@controlnserie").Value
        End If

        RetornoValue = 0
        If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
            RetornoValue = CInt(Comando.Parameters("@RETURN_VALUE").Value)
        End If

        conexion.Close()

        Return RetornoValue

    End Function

#End Region

#Region "Caducidad"

    ''' <summary>
    ''' Passes an integer id to gestion_BorraCaducidad and returns the procedure's return value
    ''' narrowed to Short.
    ''' </summary>
    Function BorraCaducidad(ByVal Codigo As Integer) As Short

        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_BorraCaducidad"
        Comando.CommandType = CommandType.StoredProcedure

        Dim parPCodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parPCodigo.Value = Codigo
        Comando.Parameters.Add(parPCodigo)

        Dim parPRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parPRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parPRetorno)

        Try
            Comando.ExecuteNonQuery()
            ' If the procedure throws, Finally still closes the connection and no result is
            ' returned.
            BorraCaducidad = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            conexion.Close()
        End Try

        Return BorraCaducidad

    End Function

    ''' <summary>
    ''' Sends an id and a quantity to gestion_ActualizaExistenciasCaducida. No return-value
    ''' parameter is registered, so the result is 0 whenever the call completes, and errors arrive
    ''' only as exceptions.
    ''' </summary>
    Function ActualizaExistenciasCaducidad(ByVal Codigo As Integer, ByVal Cantidad As Double) As Short
        Dim RetornoValue As Integer
        Dim conexion As New SqlClient.SqlConnection(My.Settings.ConexionGestion)

        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = conexion
        Comando.CommandText = "dbo.gestion_ActualizaExistenciasCaducida"
        Comando.CommandType = CommandType.StoredProcedure

        Dim parPCodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parPCodigo.Value = Codigo
        Comando.Parameters.Add(parPCodigo)

        Dim parPCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        ' The quantity is sent as Float, so a weighed fraction reaches the procedure whole.
        parPCantidad.Value = Cantidad
        Comando.Parameters.Add(parPCantidad)

        Try
            Comando.ExecuteNonQuery()
        Finally
            conexion.Close()
        End Try

        ' RetornoValue is an Integer narrowed to the Short result; at 0 it always fits.
        RetornoValue = 0

        Return RetornoValue

    End Function

#End Region

End Class
