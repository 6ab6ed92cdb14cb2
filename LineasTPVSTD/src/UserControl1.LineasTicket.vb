' Adds an article to the open ticket by its code and writes the matching changes to the database
' through stored procedures and direct SQL. CreaLineaCodigoArticuloTicket runs the main path. It
' reads the article into the shared ...EAN fields, checks stock and works out the price. A weighed
' article is handed to the scale on a serial port. Any other article gets a new or merged ticket
' line, and the stock is adjusted. The grid and totals are then refreshed, and expiry batches,
' loyalty cards and coupons are handled last. State is shared through control fields such as
' Cantidad, BotonDevolucion, Cliente, NSerie and IDTarjeta. Each database helper opens and closes
' its own connection from My.Settings.ConexionGestion.
Imports System.IO.Ports
Imports Zalrera.Datos
Imports Zalrera.IU

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only after the line is written and the view is refreshed. It returns False for
    ''' a blank code, a missing ticket key, an unknown article, no stock, a cancelled price dialog,
    ''' a weighed article or an error inside the Try.
    ''' </summary>
    Public Function CreaLineaCodigoArticuloTicket(ByVal Codigo As String) As Boolean

        If Codigo.Trim = "" Then
            MessageBox.Show("NO existe Codigo " & Codigo.Trim)
            Return False
        End If

        ' Ejercicio, Centro and Serie together identify the open ticket. Unlike a blank code, a
        ' missing part returns False with no message.
        If Ejercicio = 0 Then
            Return False
        End If

        If Centro = 0 Then
            Return False
        End If

        If Serie.Trim.Length = 0 Then
            Return False
        End If

        Dim CantidadLinea As Double
        Dim PrecioLinea As Double
        Dim Codigoalfanumerico As String
        Dim Descripcion As String
        Dim Fv As Integer
        Dim Dto As Integer
        Dim Iva As Integer
        Dim StockActual As Integer
        Dim ImporteLineaSinDto As Double
        Dim UltimaLinea As Integer
        Dim Fila As Integer
        Dim AvisoStock As Integer
        Dim DiasCaducidad As Integer
        Dim Caducidad As Date
        Dim StockMinimo As Integer
        Dim Nfila As Integer
        Dim NumeroCaducidad As Integer
        Dim Cod As Integer
        Dim Existencias As Integer
        Dim Marca As Integer
        Dim EsPesado As Boolean
        Dim PrecioCliente As Double


        PrecioLinea = 0.0
        Codigoalfanumerico = ""
        Descripcion = ""
        Fv = 0
        Dto = 0
        Iva = 0
        ' A quantity typed before the scan is used, otherwise one unit. For example, Cantidad 0
        ' gives 1 and Cantidad 3 gives 3.
        CantidadLinea = IIf(Cantidad = 0, 1, Cantidad)
        ImporteLineaSinDto = 0.0
        StockActual = 0
        DiasCaducidad = 0
        StockMinimo = 0
        Cod = 0
        Existencias = 0
        Marca = 0
        ' Resets the control-level no-stock flag, so it only reflects the outcome of this call.
        notengostock = 0
        EsPesado = False
        ' Dto was set to 0 just above, so this always makes it 1, which is the value later passed
        ' to NuevoTicketL.
        Dto = IIf(Dto = 0, 1, Dto)

        Try
            ' LeeDatosCodigo loads the article into the shared ...EAN fields, and a result above 0
            ' means the code was found. ControlNumeroSerie is a control field set here and read
            ' further down.
            If LeeDatosCodigo(Codigo.Trim) > 0 Then
                Codigoalfanumerico = Codigo.Trim
                Descripcion = DescripcionEAN
                Iva = IvaEAN
                Fv = FormaVentaEAN
                PrecioLinea = PrecioEAN
                StockMinimo = StockminimoEAN
                DiasCaducidad = DiasAvisoCaducidadEAN
                Marca = MarcaEAN
                ControlNumeroSerie = ControlNumeroSerieEAN
                EsPesado = LeePesoArticulo(Codigo)
            Else
                Return False
            End If


            ' Existencias keeps this stock, read before the sale, for the minimum-stock warning
            ' after the refresh.
            StockActual = oLee.LeeArticuloStock(My.Settings.ConexionGestion, Centro, Codigo)
            Existencias = StockActual

            ' Stock checks apply only to sales, not returns. For example, with stock 2 and
            ' Cantidad 5, NoStock is raised, Cantidad falls back to 1 and nothing is written.
            If BotonDevolucion = False Then
                If StockActual <= 0 Then
                    RaiseEvent NoStock(Codigo.Trim, Descripcion.Trim)
                    notengostock = 1
                    Return False
                End If
                If CantidadLinea > StockActual Then
                    RaiseEvent NoStock(Codigoalfanumerico.Trim, Descripcion.Trim)
                    Cantidad = 1
                    notengostock = 1
                    Return False
                End If
            End If

            ' A zero article price is asked for in FrmPrecio. The value is read from the shared
            ' FrmTarjetasCliente.oPrecioCero, not from the dialog instance. A customer-specific
            ' price only replaces a non-zero article price, and only when it is above 0.
            If PrecioLinea = 0.0 Then
                Dim Precio As FrmPrecio = New FrmPrecio(Descripcion)
                If Precio.ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrecioLinea = FrmTarjetasCliente.oPrecioCero
                Else
                    Return False
                End If
            Else
                If Cliente > 0 Then
                    PrecioCliente = LeePrecioArticuloCliente(Cliente, Codigoalfanumerico)
                    If PrecioCliente > 0.0 Then
                        PrecioLinea = PrecioCliente
                    End If
                End If
            End If


            Dim result As DialogResult = System.Windows.Forms.DialogResult.None

            ' No line is written for a weighed article here, and False is returned whether or not
            ' the port opened. balanza.dll is read as comma-separated text. Its first field is
            ' passed to OpenCom2 with the second as an integer, plus no parity, 8 data bits and
            ' one stop bit. Errors reading the file or opening the port are swallowed.
            If EsPesado = True Then
                If System.IO.File.Exists("balanza.dll") Then
                    Try
                        Dim sr As IO.StreamReader = New IO.StreamReader("balanza.dll")
                        Dim indx As Short = 0
                        Dim temp As String = sr.ReadToEnd
                        sr.Close()
                        tabla = Split(temp, ",")
                        oBalanza = False
                        CodigoArticulo = Codigoalfanumerico
                        OpenCom2(tabla(0), CInt(tabla(1)), Parity.None, 8, IO.Ports.StopBits.One)

                    Catch ex As Exception

                    End Try
                End If
                Return False
            End If

            ' Return mode makes the quantity negative, for example 2 becomes -2. Both the ticket
            ' line and the stock update then use the signed value.
            CantidadLinea = IIf(BotonDevolucion = True, CantidadLinea * -1, CantidadLinea)

            Dim NumeroLinea As Double
            ' The result acts as the quantity already on a line with the same code and price, and
            ' 0 means there is no such line. For example, an existing 2 plus a scanned 1 updates
            ' that line to 3.
            NumeroLinea = ExisteArticuloLineasTicket(Codigoalfanumerico, PrecioLinea)
            ' The NumeroSerie handler is expected to fill NSerie. A non-empty value is recorded
            ' for the customer with type 3, and NSerie is also stored on a new line.
            If ControlNumeroSerie = True Then
                RaiseEvent NumeroSerie(Codigoalfanumerico)
                If NSerie.Trim.Length > 0 Then
                    'Una vez leido el codnserie se graba en la tabla articulosnseries
                    ActualizaNSerieCliente(NSerie, Codigoalfanumerico, Ejercicio, Centro, Serie, Numero, 3, Cliente)
                End If
            End If
            If NumeroLinea = 0.0 Then
                ' The new line number is the highest existing line number plus one. The line total
                ' passed here is ImporteLineaSinDto, which is still 0.
                UltimaLinea = oLee.UltimaLineaTicket2(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Numero) + 1
                oNuevo.NuevoTicketL(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Numero, Cliente, UltimaLinea, Codigoalfanumerico, Descripcion, CantidadLinea, PrecioLinea, ImporteLineaSinDto, 0.0, 0.0, 0.0, Fv, Iva, Dto, 0.0, 0.0, 0.0, 0.0, CantidadLinea, False, 0, 0.0, 0.0, 0.0, NSerie, "", 0, 0, Marca, 0, 0, 0.0, Empleado)
            Else
                ' Fila locates the matching line for the update. A value of 0 or less skips the
                ' update, leaving the quantity unchanged.
                Fila = ExisteLineaArticuloLineasTicket(Codigoalfanumerico, PrecioLinea)
                If Fila > 0 Then
                    ActualizaCantidadLinea(NumeroLinea + CantidadLinea, Ejercicio, Centro, Serie, Numero, Fila)
                End If
            End If

            ' Stock moves by the signed quantity, so a return passes a negative amount.
            If Codigoalfanumerico.Trim.Length > 0 Then
                ActualizaExistencias(Codigoalfanumerico, CantidadLinea)
            End If

            RaiseEvent ResetDevolucion()
            RaiseEvent VFD(Descripcion.Trim, PrecioLinea)
        Catch ex As Exception
            ' Any error inside the Try shows its message and returns False. Database writes
            ' already made, such as the line insert or the stock change, are not undone.
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ' Reloads the ticket lines from the database, then scrolls to and selects the last grid
        ' row.
        Tickets2TableAdapter.Fill(Me.DSTickets2.tickets2, Ejercicio, Centro, Serie, Numero)
        If LineasTicketRadGridView.RowCount > 0 Then
            LineasTicketRadGridView.FirstDisplayedScrollingRowIndex = LineasTicketRadGridView.RowCount - 1
            LineasTicketRadGridView.Rows(LineasTicketRadGridView.RowCount - 1).Selected = True

        End If
        CalculaTotales()

        ' Clears the pending quantity, weight, received scale text and return mode so the next
        ' scan starts clean. The line buttons stay enabled only while the grid has rows.
        Cantidad = 0
        _Peso = 0
        rtbReceived.Text = ""
        BotonDevolucion = False
        BorraLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)
        PrecioLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)
        DescuentoLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)

        ' Uses the stock read before this sale. For example, StockMinimo 5 with Existencias 5
        ' raises the warning.
        If StockMinimo > 0 Then
            If Existencias <= StockMinimo Then
                RaiseEvent StockMinimo(Existencias, StockMinimo, Descripcion)
            End If
        End If


        ' Fill returns the number of batch rows for the article. When there are any, expired
        ' batches are purged and the rows reloaded before the loop runs.
        Nfila = CaducidadTableAdapter.Fill(Me.DSCaducidad.caducidad, Codigo.Trim)

        If Nfila > 0 Then
            BorraCaducados(Codigoalfanumerico)
            Nfila = CaducidadTableAdapter.Fill(Me.DSCaducidad.caducidad, Codigo.Trim)
            If Nfila > 0 Then
                ' Only the first row in grid order dated today or later is used. It may raise the
                ' expiry warning when within DiasCaducidad days, and its batch stock is moved by
                ' the signed quantity before the loop exits.
                For i As Integer = 0 To CaducidadRadGridView.RowCount - 1
                    Caducidad = CDate(CaducidadRadGridView.Rows(i).Cells(1).Value)
                    If Caducidad >= Now.Date Then
                        AvisoStock = DateDiff(DateInterval.Day, DateTime.Now, Caducidad)
                        If DiasCaducidad > 0 Then
                            If AvisoStock <= DiasCaducidad Then
                                RaiseEvent Caducidad(Codigoalfanumerico, Descripcion, Caducidad)
                            End If
                        End If
                        NumeroCaducidad = CaducidadRadGridView.Rows(i).Cells(0).Value
                        ActualizaExistenciasCaducidad(NumeroCaducidad, CantidadLinea)
                        Exit For
                    End If
                Next

            End If
        End If

        ' Points from CalculaPuntos are sent only when a loyalty card is attached. Cupones runs
        ' for every successful line.
        If IDTarjeta.Trim.Length > 0 Then
            RaiseEvent Tarjeta(IDTarjeta, CalculaPuntos())
        End If
        Cupones(Codigoalfanumerico)

        Return True


    End Function

    ''' <summary>
    ''' Deletes the article's past-dated batches shown in CaducidadRadGridView, moves each one's
    ''' column 2 quantity through ActualizaExistenciasCaducidad and returns how many were removed.
    ''' If a file named BorraCaducados.dll exists, nothing is purged and 0 is returned.
    ''' </summary>
    Private Function BorraCaducados(ByVal IdArticulo As String) As Integer
        Dim registros As Integer = 0
        Dim DiasCaducidad As Integer
        Dim FechaCaducidad As Date
        Dim Cod As Integer

        If System.IO.File.Exists("BorraCaducados.dll") Then
            Return 0
        End If

        For i As Integer = 0 To CaducidadRadGridView.RowCount - 1

            FechaCaducidad = CDate(CaducidadRadGridView.Rows(i).Cells(1).Value)
            ' The day count is taken from the current date and time, so a negative value means the
            ' batch date has already passed.
            DiasCaducidad = DateDiff(DateInterval.Day, DateTime.Now, FechaCaducidad)
            If DiasCaducidad < 0 Then
                DiasCaducidad = DiasCaducidad * -1
                ' After the sign flip the value is non-negative, so every past-dated row passes
                ' this check.
                If DiasCaducidad >= -15 Then
                    BorraCaducidad(CaducidadRadGridView.Rows(i).Cells(0).Value)
                    Cod = CaducidadRadGridView.Rows(i).Cells(0).Value
                    Dim CantidadD As Integer
                    CantidadD = CaducidadRadGridView.Rows(i).Cells(2).Value
                    ActualizaExistenciasCaducidad(Cod, CantidadD)
                    registros += 1
                End If
            End If
        Next


        Return registros

    End Function

    ''' <summary>
    ''' Runs gestion_ActualizaDtoLineaTPV2 for the whole ticket key and returns the procedure's
    ''' return value, or 0 when it is DBNull. The connection is closed in Finally even when the
    ''' command throws.
    ''' </summary>
    Public Function ActualizaDto(ByVal Dto As Double, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Short

        Dim sqlConexion1 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        ' An open failure is passed on to the caller, so the command never runs on a closed
        ' connection.
        Try
            If sqlConexion1.State <> ConnectionState.Open Then
                sqlConexion1.Open()
            End If
        Catch myerror As SqlClient.SqlException
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = sqlConexion1
        cmd.CommandText = "dbo.gestion_ActualizaDtoLineaTPV2"
        cmd.CommandType = CommandType.StoredProcedure
        Dim Parm1 As New SqlClient.SqlParameter("@dto", SqlDbType.Float)
        Parm1.Value = Dto
        cmd.Parameters.Add(Parm1)

        Dim Parm4 As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        Parm4.Value = Ejercicio
        cmd.Parameters.Add(Parm4)

        Dim Parm5 As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        Parm5.Value = Centro
        cmd.Parameters.Add(Parm5)

        Dim Parm6 As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        Parm6.Value = Serie
        cmd.Parameters.Add(Parm6)

        Dim Parm7 As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        Parm7.Value = Numero
        cmd.Parameters.Add(Parm7)

        Dim returnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.[Decimal])
        returnValue.Direction = ParameterDirection.ReturnValue

        cmd.Parameters.Add(returnValue)


        Dim Retorno As Short = 0
        Try
            cmd.ExecuteNonQuery()

            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then
                ' The Decimal return value is converted to Integer and then to Short, so a value
                ' outside the Short range raises an OverflowException.
                Retorno = CType(cmd.Parameters("@RETURN_VALUE").Value, Integer)
            End If
        Finally
            sqlConexion1.Close()
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Inserts one loyalty-card movement with the current date and time, idmovimiento 0 and
    ''' manualautomatico 1. Every exception, including a failed open, is swallowed, so the caller
    ''' cannot tell whether the row was written.
    ''' </summary>
    Public Sub GrabaMovimiento(ByVal Puntos As Integer, ByVal Euros As Double, ByVal CodigoCampana As Integer, ByVal NumeroTicket As Integer, ByVal Descripcion As String, ByVal Usuario As Integer)
        Try
            Dim oConexion As SqlClient.SqlConnection = New SqlClient.SqlConnection(My.Settings.ConexionGestion)
            Dim oComando As SqlClient.SqlCommand = New SqlClient.SqlCommand()
            oComando.CommandType = CommandType.Text

            oComando.CommandText = "INSERT INTO tarjetamovimientos (idtarjeta,fecha,idmovimiento,puntos,euros,idcampaña,idticket,descripcion,manualautomatico,idusuario) " & _
                                                                "VALUES (@idtarjeta,@fecha,0,@puntos,@euros,@idcampana,@idticket,@descripcion,1,@idusuario)"
            ' A blank card id is stored as an empty string. Any other id is stored untrimmed.
            oComando.Parameters.AddWithValue("@idtarjeta", If(IDTarjeta.Trim.Length = 0, "", IDTarjeta))
            oComando.Parameters.AddWithValue("@fecha", Now)
            oComando.Parameters.AddWithValue("@puntos", Puntos)
            oComando.Parameters.AddWithValue("@euros", Euros)
            oComando.Parameters.AddWithValue("@idcampana", CodigoCampana)
            oComando.Parameters.AddWithValue("@idticket", NumeroTicket)
            oComando.Parameters.AddWithValue("@descripcion", Descripcion.Trim)
            oComando.Parameters.AddWithValue("@idusuario", Usuario)

            oComando.Connection = oConexion

            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If

            Try
                oComando.ExecuteNonQuery()
            Finally
                oConexion.Close()
            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Passes the coupon line for the ticket key and line number Nli to
    ''' gestion_ActualizaLineaCupon. It opens, executes, converts the return value and closes in the
    ''' same way as ActualizaDto.
    ''' </summary>
    Public Function ActualizaCupon(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Articulo As String, ByVal Nli As Integer, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal FV As Integer, ByVal Iva As Integer) As Short

        Dim sqlConexion1 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If sqlConexion1.State <> ConnectionState.Open Then
                sqlConexion1.Open()
            End If
        Catch myerror As SqlClient.SqlException
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = sqlConexion1
        cmd.CommandText = "dbo.gestion_ActualizaLineaCupon"
        cmd.CommandType = CommandType.StoredProcedure

        Dim Parm2 As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        Parm2.Value = Ejercicio
        cmd.Parameters.Add(Parm2)

        Dim Parm3 As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        Parm3.Value = Centro
        cmd.Parameters.Add(Parm3)

        Dim Parm4 As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        Parm4.Value = Serie
        cmd.Parameters.Add(Parm4)

        Dim Parm5 As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        Parm5.Value = Numero
        cmd.Parameters.Add(Parm5)

        Dim Parm9 As New SqlClient.SqlParameter("@CodArticulo", SqlDbType.NVarChar)
        Parm9.Value = Articulo
        cmd.Parameters.Add(Parm9)

        Dim Parm10 As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        Parm10.Value = Nli
        cmd.Parameters.Add(Parm10)

        Dim Parm12 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Parm12.Value = Descripcion
        cmd.Parameters.Add(Parm12)

        Dim Parm13 As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        Parm13.Value = Cantidad
        cmd.Parameters.Add(Parm13)

        Dim Parm6 As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        Parm6.Value = Precio
        cmd.Parameters.Add(Parm6)

        Dim Parm7 As New SqlClient.SqlParameter("@FormaVenta", SqlDbType.Int)
        Parm7.Value = FV
        cmd.Parameters.Add(Parm7)

        Dim Parm8 As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        Parm8.Value = Iva
        cmd.Parameters.Add(Parm8)


        Dim returnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.[Decimal])
        returnValue.Direction = ParameterDirection.ReturnValue

        cmd.Parameters.Add(returnValue)


        Dim Retorno As Short = 0
        Try
            cmd.ExecuteNonQuery()

            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then
                Retorno = CType(cmd.Parameters("@RETURN_VALUE").Value, Integer)
            End If
        Finally
            sqlConexion1.Close()
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Asks gestion_LeoMovimientoTicketCero about a ticket number on a date and returns the
    ''' procedure's return value, or 0 when it is DBNull. The value passes through a Short, so its
    ''' range limits apply.
    ''' </summary>
    Public Function LeeMovimientoTicketCero(ByVal Fecha As Date, ByVal NumeroTicket As Integer) As Integer

        Dim sqlConexion1 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If sqlConexion1.State <> ConnectionState.Open Then
                sqlConexion1.Open()
            End If
        Catch myerror As SqlClient.SqlException
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = sqlConexion1
        cmd.CommandText = "dbo.gestion_LeoMovimientoTicketCero"
        cmd.CommandType = CommandType.StoredProcedure

        ' SqlDbType.Date sends only the date part of Fecha.
        Dim Parm4 As New SqlClient.SqlParameter("@fecha", SqlDbType.Date)
        Parm4.Value = Fecha
        cmd.Parameters.Add(Parm4)

        Dim Parm7 As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        Parm7.Value = NumeroTicket
        cmd.Parameters.Add(Parm7)

        Dim returnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.[Decimal])
        returnValue.Direction = ParameterDirection.ReturnValue

        cmd.Parameters.Add(returnValue)


        Dim Retorno As Short = 0
        Try
            cmd.ExecuteNonQuery()

            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then
                Retorno = CType(cmd.Parameters("@RETURN_VALUE").Value, Integer)
            End If
        Finally
            sqlConexion1.Close()
        End Try

        Return Retorno


    End Function
    ''' <summary>
    ''' Only works with an open ticket (Numero &gt; 0). FrmTarjetasCliente leaves the read code in
    ''' ClaseFormulario.CodigoAlfa. When ExisteTarjeta returns 1, the card is attached with 0
    ''' points, and both the text box and the shared code are cleared.
    ''' </summary>
    Private Sub PictureBoxEAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxEAN.Click
        If Numero > 0 Then
            Dim TarjetaEAN As New FrmTarjetasCliente
            TarjetaEAN.ShowDialog()

            If ClaseFormulario.CodigoAlfa.Trim.Length > 0 Then
                If ExisteTarjeta(ClaseFormulario.CodigoAlfa) = 1 Then
                    IDTarjeta = ClaseFormulario.CodigoAlfa
                    RaiseEvent Tarjeta(IDTarjeta, 0)
                    CodigoRadTextBox.Text = ""
                    ClaseFormulario.CodigoAlfa = ""
                End If
            End If
        Else
            MessageBox.Show("Debe de tener un ticket en linea", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Detaches the customer after confirmation. Later lines then skip the customer-price lookup,
    ''' which requires Cliente &gt; 0.
    ''' </summary>
    Private Sub ClienteLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClienteLabel.Click
        If ClienteLabel.Text.Trim.Length > 0 Then
            If MessageBox.Show("¿ Desea eliminar el cliente a este ticket ?", "Se le informa", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Cliente = 0
                ClienteLabel.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the quantity to the per-terminal daily sales figures through
    ''' gestion_ActualizaTopVentas. An SqlException on open is caught and ignored here rather than
    ''' rethrown.
    ''' </summary>
    Private Function ActualizaTopVentas(ByVal CodigoArticulo As String, ByVal Cantidad As Double)
        Dim sqlConexion1 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If sqlConexion1.State <> ConnectionState.Open Then
                sqlConexion1.Open()
            End If
        Catch myerror As SqlClient.SqlException
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = sqlConexion1
        cmd.CommandText = "dbo.gestion_ActualizaTopVentas"
        cmd.CommandType = CommandType.StoredProcedure
        ' Builds today's date at midnight as day/month/year text. That text is parsed back with
        ' DateTime.Parse under the current culture.
        Dim fecha2 As String = System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " 00:00 Am"

        Dim Parm1 As New SqlClient.SqlParameter("@tpv", SqlDbType.Int)
        Parm1.Value = TPV
        cmd.Parameters.Add(Parm1)

        Dim Parm2 As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        Parm2.Value = System.DateTime.Parse(fecha2)
        cmd.Parameters.Add(Parm2)

        Dim Parm3 As New SqlClient.SqlParameter("@articulo", SqlDbType.NVarChar)
        Parm3.Value = CodigoArticulo
        cmd.Parameters.Add(Parm3)

        Dim Parm4 As New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        Parm4.Value = Cantidad
        cmd.Parameters.Add(Parm4)


        Dim returnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.[Decimal])
        returnValue.Direction = ParameterDirection.ReturnValue

        cmd.Parameters.Add(returnValue)


        cmd.ExecuteNonQuery()

        Dim Retorno As Integer = 0

        If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then
            Retorno = CType(cmd.Parameters("@RETURN_VALUE").Value, Integer)
        End If

        sqlConexion1.Close()

        Return Retorno

    End Function

    ''' <summary>
    ''' Moves the article's stock at Centro by the signed Cantidad, with tipo 1 and an empty
    ''' location. It always returns 0 because the procedure's result is not read, so failures only
    ''' surface as exceptions.
    ''' </summary>
    Public Function ActualizaExistencias(ByVal Articulo As String, ByVal Cantidad As Double) As Short


        Dim sqlConexion1 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)
        Try
            If sqlConexion1.State <> ConnectionState.Open Then
                sqlConexion1.Open()
            End If
        Catch myerror As SqlClient.SqlException
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = sqlConexion1
        cmd.CommandText = "dbo.gestion_ActualizaExistenciasArticulo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim Parm1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.NVarChar)
        Parm1.Value = Articulo
        cmd.Parameters.Add(Parm1)
        Dim Parm2 As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        Parm2.Value = Centro
        cmd.Parameters.Add(Parm2)
        Dim Parm3 As New SqlClient.SqlParameter("@almacen", SqlDbType.Int)
        ' A missing or non-positive Almacen falls back to warehouse 1. For example, Almacen 0
        ' sends 1.
        Parm3.Value = IIf(Almacen <= 0, 1, Almacen)
        cmd.Parameters.Add(Parm3)
        Dim Parm4 As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        Parm4.Value = Cantidad
        cmd.Parameters.Add(Parm4)
        Dim Parm5 As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        Parm5.Value = 1
        cmd.Parameters.Add(Parm5)
        Dim Parm6 As New SqlClient.SqlParameter("@Localizacion", SqlDbType.NVarChar)
        Parm6.Value = ""
        cmd.Parameters.Add(Parm6)


        Try
            cmd.ExecuteNonQuery()
        Finally
            sqlConexion1.Close()
        End Try

        Dim Retorno As Short = 0

        Return Retorno


    End Function


End Class
