Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

#Region "Eventos"

    Public Delegate Sub CancelarEventHandler()
    Public Delegate Sub CobrarEventHandler()
    Public Delegate Sub ResetEventHandler()
    Public Delegate Sub ActualizaCadenaEventHandler(ByVal Cadena As String)
    Public Delegate Sub RecuperaTicketEventHandler(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer)
    Public Delegate Sub ResetDevolucionEventHandler()
    Public Delegate Sub BorraCantidadBotonEventHandler()
    Public Delegate Sub StockMinimoEventHandler(ByVal Existencias As Integer, ByVal StockMinimo As Integer, ByVal Descripcion As String)
    Public Delegate Sub CaducidadEventHandler(ByVal Articulo As String, ByVal Descripcion As String, ByVal Caducidad As Date)
    Public Delegate Sub NoStockEventHandler(ByVal Articulo As String, ByVal Descripcion As String)
    Public Delegate Sub TarjetaEventHandler(ByVal IDTarjeta As String, ByVal Puntos As Integer)
    Public Delegate Sub NumeroSerieEventHandler(ByVal Articulo As String)
    Public Delegate Sub VFDEventHandler(ByVal Descripcion As String, ByVal Precio As Double)
    Public Delegate Sub MensajeEventHandler(ByVal Mensaje As String)

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' When True, CreaLineaCodigoArticuloTicket skips both stock checks and negates the line
    ''' quantity; a successful scan sets it back to False, and a refused one leaves it set.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("Devolucion"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property BotonDevolucion() As Boolean
        Get
            Return bolDevolucion
        End Get
        Set(ByVal value As Boolean)
            bolDevolucion = value
        End Set
    End Property

    ''' <summary>
    ''' A value of 0 makes a scan book one unit. A successful scan resets it to 0, while a scan
    ''' refused for short stock sets it to 1.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Cantidad"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Cantidad() As Double
        Get
            Return dblCantidad
        End Get
        Set(ByVal value As Double)
            dblCantidad = value
        End Set
    End Property

    ''' <summary>
    ''' Above 0, a scan looks up a customer price for the article. NuevoRadButton_Click stamps it on
    ''' the new ticket as idcliente.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Cliente"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Cliente() As Integer
        Get
            Return intCliente
        End Get
        Set(ByVal value As Integer)
            intCliente = value
        End Set
    End Property

    ''' <summary>
    ''' CreaLineaCodigoArticuloTicket sets it to the weighed article's code just before opening the
    ''' scale's serial port.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Description("Articulo"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property CodigoArticulo() As String
        Get
            Return strCodigoArticulo
        End Get
        Set(ByVal value As String)
            strCodigoArticulo = value
        End Set
    End Property

    ''' <summary>
    ''' Each scan overwrites it from ControlNumeroSerieEAN, so a value set from outside holds only
    ''' until the next article lookup.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("Control Numero Serie"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property ControlNumeroSerie() As Boolean
        Get
            Return bolControlNumeroSerie
        End Get
        Set(ByVal value As Boolean)
            bolControlNumeroSerie = value
        End Set
    End Property

    ''' <summary>
    ''' Read after the NumeroSerie handlers have run, then stored on the new line through
    ''' NuevoTicketL.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Description("Numero de serie"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property NSerie() As String
        Get
            Return strNSerie
        End Get
        Set(ByVal value As String)
            strNSerie = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as idusuario when a ticket is created, and as the last argument of NuevoTicketL for
    ''' each new line.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Empleado"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Empleado() As Integer
        Get
            Return intEmpleado
        End Get
        Set(ByVal value As Integer)
            intEmpleado = value
        End Set
    End Property

    ''' <summary>
    ''' An empty value means no card is attached. New and cancelled tickets clear it, and scans
    ''' report points only while it is set.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Description("Tarjeta"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property IDTarjeta() As String
        Get
            Return strIdTarjeta
        End Get
        Set(ByVal value As String)
            strIdTarjeta = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("TPV"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property TPV() As Integer
        Get
            Return intTPV
        End Get
        Set(ByVal value As Integer)
            intTPV = value
        End Set
    End Property

    ''' <summary>
    ''' ActualizaExistencias sends 1 instead of any value of 0 or below.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Almacen"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Almacen() As Integer
        Get
            Return intAlmacen
        End Get
        Set(ByVal value As Integer)
            intAlmacen = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last numeric scale reading from ReceivedText; a successful scan resets it to 0.
    ''' </summary>
    Private Property _Peso() As Double
        Get
            Return dblPeso
        End Get
        Set(ByVal Value As Double)
            dblPeso = Value
        End Set
    End Property

#End Region

#Region "Ticket"

    ''' <summary>
    ''' Totals of the lines in the grid. Line amounts (column 11, quantity × price less the line
    ''' discount) are TPV prices, VAT included; the VAT of each line comes from its type (column 13,
    ''' 1 to 4) and the rates of the year bound to PieDocumento.
    ''' </summary>
    Public Sub CalculaTotales()
        ' Index 0 is a placeholder, so a line's type 1 to 4 indexes its own rate directly.
        Dim Tipos() As String = {"", PieDocumento.IvaTipo1, PieDocumento.IvaTipo2, PieDocumento.IvaTipo3, PieDocumento.IvaTipo4}
        Dim Total As Double = 0
        Dim Base As Double = 0
        Dim Descuento As Double = 0
        For Each Fila As DataGridViewRow In LineasTicketRadGridView.Rows
            Dim Importe As Double = CDbl(Fila.Cells(11).Value)
            Dim Tipo As Integer = CInt(Fila.Cells(13).Value)
            Dim Porcentaje As Double = 0
            ' A type outside 1 to 4, or a rate that is not numeric, counts as 0% VAT, so the whole
            ' amount goes to the base.
            If Tipo >= 1 And Tipo <= 4 Then
                If IsNumeric(Tipos(Tipo)) Then Porcentaje = CDbl(Tipos(Tipo))
            End If
            Total += Importe
            ' The base is taken out of the VAT-inclusive amount. For example, 12.10 at 21% gives
            ' 12.10 / 1.21 = 10.00, and the VAT is 2.10.
            Base += Importe / (1 + Porcentaje / 100)
            ' The discount is the gross amount less the charged amount. For example, 2 units at
            ' 5.00 charged 9.00 give 1.00.
            Descuento += CDbl(Fila.Cells(8).Value) * CDbl(Fila.Cells(9).Value) - Importe
        Next
        ' Items counts grid rows, not units, so one line of 3 units counts as 1.
        Items = LineasTicketRadGridView.Rows.Count
        ' BI and Iva stay unrounded; only the discount and the total are rounded. For example,
        ' 0.125 becomes 0.13, away from zero.
        BI = Base
        Iva = Total - Base
        DtoCabecera = Math.Round(Descuento, 2, MidpointRounding.AwayFromZero)
        TotalTicket = Math.Round(Total, 2, MidpointRounding.AwayFromZero)
    End Sub

    Public Sub Foco()
        ' Puts the keyboard back in the code box, so the next scanner input lands there.
        CodigoRadTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Reloads the lines of the open ticket, its totals and the line buttons, as a scan does.
    ''' </summary>
    Private Sub RecargaLineas()
        ' Refills the grid for the ticket key currently held. Every caller changes Numero or the
        ' lines before calling this.
        Tickets2TableAdapter.Fill(Me.DSTickets2.tickets2, Ejercicio, Centro, Serie, Numero)
        CalculaTotales()
        BorraLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)
        PrecioLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)
        DescuentoLineaRadButton.Enabled = If(LineasTicketRadGridView.Rows.Count > 0, True, False)
        Foco()
    End Sub

    ''' <summary>
    ''' The scale answers on the serial port's worker thread; its reading is shown in rtbReceived
    ''' and kept in _Peso on the control's own thread.
    ''' </summary>
    Private Sub ReceivedText(ByVal Texto As String)
        ' Invoke blocks until the same call has run on the UI thread, where touching rtbReceived
        ' is allowed.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf ReceivedText), Texto)
        Else
            ' Chunks build up in the box until a scan clears it, and _Peso changes only while the
            ' whole text so far is numeric. A partial reading leaves the last weight in place.
            rtbReceived.Text &= Texto
            If IsNumeric(rtbReceived.Text) Then _Peso = CDbl(rtbReceived.Text)
        End If
    End Sub

#End Region

#Region "Eventos de los controles"

    Private Sub UserControl1_ActualizaCadena(ByVal Valor As String) Handles Me.ActualizaCadena
        ' Every adapter gets the same string. An adapter not listed here keeps its own connection
        ' string.
        EjercicioTableAdapter.Connection.ConnectionString = Valor
        Tickets2TableAdapter.Connection.ConnectionString = Valor
        TicketsTableAdapter.Connection.ConnectionString = Valor
        CaducidadTableAdapter.Connection.ConnectionString = Valor
        CampanaTableAdapter.Connection.ConnectionString = Valor
        TarjetamovimientosTableAdapter.Connection.ConnectionString = Valor
        CuponesTableAdapter.Connection.ConnectionString = Valor
    End Sub

    Private Sub UserControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Called directly rather than raised. A connection or fill failure is swallowed, so
            ' the control still loads with the line buttons disabled.
            UserControl1_ActualizaCadena(My.Settings.ConexionGestion)
            ' The VAT and surcharge rates of the year reach PieDocumento through its bindings.
            EjercicioTableAdapter.Fill(Me.DSEjercicio.ejercicio, Ejercicio)
        Catch ex As Exception
        End Try
        BorraLineaRadButton.Enabled = False
        PrecioLineaRadButton.Enabled = False
        DescuentoLineaRadButton.Enabled = False
        Foco()
    End Sub

    Private Sub NuevoRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoRadButton.Click
        ' The new number is the last one stored for the year, centre and series, plus 1. For
        ' example, last 41 gives 42.
        Dim Nuevo As Integer = oLee.UltimoTicket(My.Settings.ConexionGestion, Ejercicio, Centro, Serie) + 1
        ' A FechaTerminal still at Date.MinValue counts as unset, so the current time is used.
        oNuevo.NuevoTicket1(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Nuevo, idcliente:=Cliente, Fecha:=If(FechaTerminal = Date.MinValue, Now, FechaTerminal), idusuario:=Empleado)
        Numero = Nuevo
        IDTarjeta = ""
        ' Clears the selected line, so the line buttons cannot act on a line of the previous
        ' ticket.
        intLinea = 0
        strCodigoArticuloLinea = ""
        intCantidadLinea = 0
        ' The zero quantities, empty article and action code 0 log the creation of the ticket.
        EscribeLog(Numero, 0, 0, 0, "", 0)
        RecargaLineas()
        ' Raised only after the empty grid and totals are in place.
        RaiseEvent Reset()
    End Sub

    ''' <summary>
    ''' Cancels the open ticket: its lines give their stock back, then lines and ticket are deleted.
    ''' </summary>
    Private Sub CancelarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelarRadButton.Click
        ' Raised before the open-ticket check, so handlers run even when no ticket is open.
        RaiseEvent Cancelar()
        If Numero = 0 Then Exit Sub
        For Each Fila As DataGridViewRow In LineasTicketRadGridView.Rows
            Dim Articulo As String = CStr(Fila.Cells(6).Value).Trim
            Dim CantidadFila As Double = CDbl(Fila.Cells(8).Value)
            Dim StockAntes As Double = oLee.LeeArticuloStock(My.Settings.ConexionGestion, Centro, Articulo)
            ' Undoes what the scan booked. A line of 2 was booked as +2, so -2 is sent here, and a
            ' return line of -1 sends +1.
            ActualizaExistencias(Articulo, CantidadFila * -1)
            ' Stock is read before and after the change, so the log shows its effect; action code
            ' 1 marks a cancellation.
            EscribeLog(Numero, StockAntes, CantidadFila, oLee.LeeArticuloStock(My.Settings.ConexionGestion, Centro, Articulo), Articulo, 1)
        Next
        ' Lines are deleted before the ticket header.
        oBorra.BorraLineasTicket(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Numero)
        oBorra.TicketC(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Numero)
        ' Numero 0 marks that no ticket is open, which also stops card attachment and later scans
        ' from targeting the deleted ticket.
        Numero = 0
        IDTarjeta = ""
        intLinea = 0
        RecargaLineas()
    End Sub

    Private Sub CobrarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CobrarRadButton.Click
        ' Points movements are recorded before Cobrar is raised.
        GrabaMovimientosPuntos()
        RaiseEvent Cobrar()
    End Sub

    Private Sub BorraLineaRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorraLineaRadButton.Click
        ' intLinea is 0 until a grid row is clicked, and after a delete. This keeps a second click
        ' from deleting again.
        If intLinea = 0 Then Exit Sub
        ' Stock is read before the delete so the log entry with action code 2 shows the change.
        Dim StockAntes As Double = oLee.LeeArticuloStock(My.Settings.ConexionGestion, Centro, strCodigoArticuloLinea)
        oBorra.BorraLineaTicket(My.Settings.ConexionGestion, Ejercicio, Centro, Serie, Numero, intLinea)
        ' intCantidadLinea is the quantity captured when the row was clicked, negated as in a
        ' cancellation.
        ActualizaExistencias(strCodigoArticuloLinea, intCantidadLinea * -1)
        EscribeLog(Numero, StockAntes, intCantidadLinea, oLee.LeeArticuloStock(My.Settings.ConexionGestion, Centro, strCodigoArticuloLinea), strCodigoArticuloLinea, 2)
        intLinea = 0
        RecargaLineas()
    End Sub

    Private Sub PrecioLineaRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrecioLineaRadButton.Click
        If intLinea = 0 Then Exit Sub
        Dim Precio As FrmPrecio = New FrmPrecio(strCodigoArticuloLinea)
        If Precio.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The new price is the shared value the dialog leaves in
            ' FrmTarjetasCliente.oPrecioCero, applied to the selected line only.
            ActualizaPrecio(FrmTarjetasCliente.oPrecioCero, Ejercicio, Centro, Serie, Numero, intLinea)
            RecargaLineas()
        End If
    End Sub

    ''' <summary>
    ''' The discount typed goes to every line of the ticket: gestion_ActualizaDtoLineaTPV2 takes no
    ''' line number.
    ''' </summary>
    Private Sub DescuentoLineaRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescuentoLineaRadButton.Click
        ' The button's caption is passed to the dialog, so the dialog is titled as a discount
        ' prompt.
        Dim Dto As FrmPrecio = New FrmPrecio(DescuentoLineaRadButton.Text)
        If Dto.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Unlike the price button, this runs without checking intLinea, because it applies to
            ' the whole ticket.
            ActualizaDto(FrmTarjetasCliente.oPrecioCero, Ejercicio, Centro, Serie, Numero)
            RecargaLineas()
        End If
    End Sub

    Private Sub AmpliarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmpliarRadButton.Click
        ' The lines grid grows over the totals strip, and shrinks back on the next click.
        TotalesPanel.Visible = Not TotalesPanel.Visible
        ' The grid grows or shrinks by exactly the panel height, so two clicks bring back the
        ' original layout.
        LineasTicketRadGridView.Height += If(TotalesPanel.Visible, -TotalesPanel.Height, TotalesPanel.Height)
    End Sub

    Private Sub CodigoRadTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CodigoRadTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' BorraCantidadBoton is raised only when a line was booked. The box is cleared and
            ' refocused either way, so a refused code must be scanned again.
            If CreaLineaCodigoArticuloTicket(CodigoRadTextBox.Text) Then RaiseEvent BorraCantidadBoton()
            CodigoRadTextBox.Text = ""
            Foco()
        End If
    End Sub

    Private Sub CodigoRadTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CodigoRadTextBox.KeyPress
        ' Enter is handled in KeyDown.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
    End Sub

    Private Sub LineasTicketRadGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LineasTicketRadGridView.CellClick
        ' Clicks on the header row arrive with RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
        With LineasTicketRadGridView.Rows(oFila)
            ' Columns 5, 6, 8, 9 and 10 hold the line number, article, quantity, price and
            ' discount. The line buttons act on these copies.
            intLinea = CInt(.Cells(5).Value)
            strCodigoArticuloLinea = CStr(.Cells(6).Value).Trim
            intCantidadLinea = CDbl(.Cells(8).Value)
            PrecioLinea = CDbl(.Cells(9).Value)
            DtoLinea = CDbl(.Cells(10).Value)
        End With
    End Sub

    Private Sub LineasTicketRadGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles LineasTicketRadGridView.CellFormatting
        ' Header cells are formatted with RowIndex -1 and are skipped.
        If e.RowIndex < 0 Then Exit Sub
        ' Returned goods (negative quantity) show in red.
        If IsNumeric(LineasTicketRadGridView.Rows(e.RowIndex).Cells(8).Value) Then
            If CDbl(LineasTicketRadGridView.Rows(e.RowIndex).Cells(8).Value) < 0 Then e.CellStyle.ForeColor = Color.Red
        End If
    End Sub

#End Region

End Class
