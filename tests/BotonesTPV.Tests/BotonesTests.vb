Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports BotonesTPV

''' <summary>
''' The jobs of the till's button pad (BotonesTPV): the keypad and the action buttons raise their events to
''' the host, and the info tabs show what gestion1 on the SQL Server stand-in holds. The control sits
''' on a shown form, as its host puts it, and is driven through its buttons, tabs, grid and menu. Each
''' database test has its own series, articles and day, and clears them first.
''' </summary>
Public Class BotonesTests
    ''' <summary>
    ''' This is the same database the control connects to, so the rows written here are what its
    ''' tabs show.
    ''' </summary>
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    ''' <summary>
    ''' Every test ticket is written with this value, and it comes back as the first field of each
    ''' ticket event.
    ''' </summary>
    Private Const Ejercicio As Integer = 2902

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on this culture; one test
    ''' switches it afterwards.
    ''' </summary>
    Public Sub New()
        ' The till is Spanish.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
    End Sub

    <Fact>
    Public Sub ElTecladoEscribeLaCantidadYAvisaCadaTecla()
        Using Botones As UserControl1 = Abre()
            Dim Acciones As Integer = 0
            ' Each key press is expected to raise Accion once.
            AddHandler Botones.Accion, Sub() Acciones += 1
            Dim Cantidad As Label = Busca(Of Label)(Botones, "CantidadLabel")

            Pulsa(Botones, "Button1", "Button2")
            ' Digits are appended as text, so 1 then 2 reads 12 and Cantidad parses it as 12.
            Assert.Equal("12", Cantidad.Text)
            Assert.Equal(12, Botones.Cantidad)
            Pulsa(Botones, "ButtonComa", "Button5")
            ' Under es-ES the comma key writes the decimal comma, so 12,5 is a valid number; four
            ' keys have been pressed so far, so there are four Accion raises.
            Assert.Equal("12,5", Cantidad.Text)
            Assert.Equal(4, Acciones)

            ' Borrar empties the label, Cantidad reads 0 for the empty text, and Accion is still
            ' raised.
            Pulsa(Botones, "ButtonBorrar")
            Assert.Equal("", Cantidad.Text)
            Assert.Equal(0, Botones.Cantidad)
            Assert.Equal(5, Acciones)

            ' A quantity set by the host replaces what was typed: the next key goes after it.
            Botones.Cantidad = 3
            ' The host's 3 becomes the text, so typing 0 gives 30.
            Pulsa(Botones, "Button0")
            Assert.Equal(30, Botones.Cantidad)
        End Using
    End Sub

    <Fact>
    Public Sub CadaBotonLanzaSuEvento()
        Using Botones As UserControl1 = Abre()
            Dim Eventos As List(Of String) = Escucha(Botones)
            ' Each button is paired with the events one press must raise, in order; the price and
            ' articles buttons raise only their own event, without Accion.
            Dim Esperado As New Dictionary(Of String, String()) From {
                {"FacturaRadButton", {"Factura", "Accion"}}, {"ParkingRadButton", {"Parking", "Accion"}},
                {"EntregaRadButton", {"Entrega", "Accion"}}, {"DescuentoRadButton", {"Descuento", "Accion"}},
                {"SinIVARadButton", {"SinIva", "Accion"}}, {"AlbaranRadButton", {"Albaran", "Accion"}},
                {"BonificacionRadButton", {"Bonificacion", "Accion"}}, {"InvitacionRadButton", {"Invitacion", "Accion"}},
                {"HistoricoRadButton", {"Historico", "Accion"}}, {"ConsumoInternoRadButton", {"ConsumoInterno", "Accion"}},
                {"CreditoRadButton", {"Credito", "Accion"}}, {"AbrirCajonRadButton", {"AbrirCajon", "Accion"}},
                {"ModificarPrecioRadButton", {"ModificarPrecio"}}, {"ProductoRadButton", {"Articulos"}}}
            For Each Boton As KeyValuePair(Of String, String()) In Esperado
                ' The list is cleared on each pass, so every check sees one press alone.
                Eventos.Clear()
                Pulsa(Botones, Boton.Key)
                Assert.Equal(Boton.Value, Eventos.ToArray())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub LaDevolucionBloqueaLasVentasHastaQueSeVuelveAPulsar()
        Using Botones As UserControl1 = Abre()
            Dim Eventos As List(Of String) = Escucha(Botones)

            Pulsa(Botones, "DevolucionRadButton")
            ' Starting a return raises Devolucion and then Accion, and sets BotonDevolucion.
            Assert.Equal({"Devolucion", "Accion"}, Eventos.ToArray())
            Assert.True(Botones.BotonDevolucion)

            ' During a return the sale buttons say nothing; the drawer, prices and articles still answer.
            Eventos.Clear()
            Pulsa(Botones, "FacturaRadButton", "DescuentoRadButton", "CreditoRadButton", "AbrirCajonRadButton", "ModificarPrecioRadButton", "ProductoRadButton")
            ' Of the six presses, only the drawer (with its Accion), the price button and the
            ' articles button raise anything.
            Assert.Equal({"AbrirCajon", "Accion", "ModificarPrecio", "Articulos"}, Eventos.ToArray())

            Eventos.Clear()
            Pulsa(Botones, "DevolucionRadButton")
            ' A second press ends the return with ResetFinDevolucion alone, without Accion.
            Assert.Equal({"ResetFinDevolucion"}, Eventos.ToArray())
            Assert.False(Botones.BotonDevolucion)
            Eventos.Clear()
            Pulsa(Botones, "FacturaRadButton")
            Assert.Equal({"Factura", "Accion"}, Eventos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub LaPestanaTicketsMuestraLosCobradosDelDiaYDevuelveElPulsado()
        Dim Dia As New Date(2029, 3, 4)
        ' Lines are deleted before their tickets and then the payment method, so each run starts
        ' from the same rows.
        Sql("DELETE FROM tickets2 WHERE serie = 'B02A'")
        Sql("DELETE FROM tickets WHERE serie = 'B02A'")
        Sql("DELETE FROM fpago WHERE descripcion = 'B02 Tarjeta'")
        ' The INSERT and SELECT SCOPE_IDENTITY() run as one batch, so ExecuteScalar returns the
        ' new payment method's identity.
        Dim FormaPago As Integer = CInt(Sql("INSERT INTO fpago (descripcion) VALUES ('B02 Tarjeta') SELECT SCOPE_IDENTITY()"))
        ' Tickets 1 and 2 are paid on the day, ticket 3 is unpaid and ticket 4 is paid the next
        ' day, so only 1 and 2 belong in the tab.
        Ticket(1, 1, Dia.AddHours(10), True, FormaPago)
        Ticket(2, 1, Dia.AddHours(12), True, FormaPago)
        Ticket(3, 1, Dia.AddHours(13), False, FormaPago)
        Ticket(4, 1, Dia.AddDays(1), True, FormaPago)
        ' Ticket 1 has one line of quantity 2 at 1.5, so its total is 3; ticket 2 has no lines.
        Linea(1, 1, 1, "B02TA", 2, 1.5D)
        Using Botones As UserControl1 = Abre()
            ' FechaDia is set with a time of day, and once the tab loads the control is expected
            ' to hold the bare date.
            Botones.FechaDia = Dia.AddHours(18)
            Dim Recuperado As String = "", Visto As String = "", Visualizado As String = ""
            AddHandler Botones.RecuperaTicket, Sub(e As Integer, c As Integer, s As String, n As Integer) Recuperado = e & "/" & c & "/" & s & "/" & n
            AddHandler Botones.VerTicket, Sub(e As Integer, c As Integer, s As String, n As Integer) Visto = e & "/" & c & "/" & s & "/" & n
            AddHandler Botones.VisualizaTicket, Sub(e As Integer, c As Integer, s As String, n As Integer) Visualizado = e & "/" & c & "/" & s & "/" & n

            Dim Grid As DataGridView = Pestana(Botones, 1, "TicketsDataGridView")

            Dim Filas As List(Of DataGridViewRow) = DelTest(Grid, "SerieDataGridViewTextBoxColumn", "B02A")
            Assert.Equal({1D, 2D}, Filas.Select(Function(f) CDec(f.Cells("NumeroDataGridViewTextBoxColumn").Value)).ToArray())
            Assert.Equal(3D, CDec(Filas(0).Cells("TotalDataGridViewTextBoxColumn").Value))
            ' The payment method's description is shown next to the ticket.
            Assert.Equal("B02 Tarjeta", Filas(0).Cells("DesFPDataGridViewTextBoxColumn").Value)
            Assert.Equal(Dia, Botones.FechaDia)

            ' A click on column 4 of ticket 2's row recovers that ticket: Ejercicio, centre 1,
            ' series B02A, number 2.
            Llama(Grid, "OnCellClick", New DataGridViewCellEventArgs(4, Filas(1).Index))
            Assert.Equal(Ejercicio & "/1/B02A/2", Recuperado)

            ' The right button opens the menu over the grid; its items act on the row clicked last.
            Llama(Grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 20, 20, 0))
            Dim Menu As ContextMenuStrip = CType(Miembro(Botones, "RadContextMenu"), ContextMenuStrip)
            ' The right button at (20,20) has made the menu visible.
            Assert.True(Menu.Visible)
            Menu.Items(0).PerformClick()
            ' Item 0 raises VerTicket and item 1 raises VisualizaTicket, both for ticket 2, the
            ' row clicked last.
            Menu.Items(1).PerformClick()
            Assert.Equal(Ejercicio & "/1/B02A/2", Visto)
            Assert.Equal(Ejercicio & "/1/B02A/2", Visualizado)
        End Using
    End Sub

    <Fact>
    Public Sub LaPestanaTicketsTomaSuDiaEnUnaCulturaQueLeeElMesPrimero()
        ' The month and the day of this date differ, so a date read with the two swapped would
        ' point at another day and find no ticket.
        Dim Dia As New Date(2029, 3, 5)
        Sql("DELETE FROM tickets WHERE serie = 'B02E'")
        Ticket(1, 1, Dia.AddHours(10), True, 0, "B02E")
        ' The culture is set after the constructor's es-ES, for this test only.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Using Botones As UserControl1 = Abre()
            Botones.FechaDia = Dia.AddHours(18)
            Dim Grid As DataGridView = Pestana(Botones, 1, "TicketsDataGridView")
            Assert.Equal(1, DelTest(Grid, "SerieDataGridViewTextBoxColumn", "B02E").Count)
            ' The control's day is still the test's day, not one with month and day swapped.
            Assert.Equal(Dia, Botones.FechaDia)
        End Using
    End Sub

    <Fact>
    Public Sub ElMenuNoFallaCuandoLaFilaPulsadaYaNoEstaEnLaLista()
        Dim Dia As New Date(2029, 3, 12)
        Sql("DELETE FROM tickets WHERE serie = 'B02M'")
        ' Two tickets give a second row to click.
        Ticket(1, 1, Dia.AddHours(10), True, 0, "B02M")
        Ticket(2, 1, Dia.AddHours(11), True, 0, "B02M")
        Using Botones As UserControl1 = Abre()
            Botones.FechaDia = Dia
            Dim Vistos As Integer = 0
            AddHandler Botones.VerTicket, Sub(e As Integer, c As Integer, s As String, n As Integer) Vistos += 1
            AddHandler Botones.VisualizaTicket, Sub(e As Integer, c As Integer, s As String, n As Integer) Vistos += 1
            Dim Grid As DataGridView = Pestana(Botones, 1, "TicketsDataGridView")
            ' Clicking the second row makes it the row the menu items act on.
            Llama(Grid, "OnCellClick", New DataGridViewCellEventArgs(4, DelTest(Grid, "SerieDataGridViewTextBoxColumn", "B02M")(1).Index))

            ' The day's tickets go away and the tab is opened again: the grid is empty now.
            Sql("DELETE FROM tickets WHERE serie = 'B02M'")
            ' Moving to tab 0 and back to tab 1 reloads the grid from the database.
            Pestana(Botones, 0, "TicketsDataGridView")
            Pestana(Botones, 1, "TicketsDataGridView")
            Assert.Equal(0, Grid.Rows.Count)

            Llama(Grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 20, 20, 0))
            Dim Menu As ContextMenuStrip = CType(Miembro(Botones, "RadContextMenu"), ContextMenuStrip)
            Menu.Items(0).PerformClick()
            Menu.Items(1).PerformClick()
            ' With that row gone, neither menu item raises an event and nothing throws.
            Assert.Equal(0, Vistos)
        End Using
    End Sub

    <Fact>
    Public Sub LaPestanaStockMuestraLoQueEstaPorDebajoDelMinimo()
        ' Both articles are cleared along with their stock and batches first, and they get brand
        ' 0.
        Articulo("B02SA", 0)
        Articulo("B02SB", 0)
        ' B02SA has 2 against a minimum of 5 and B02SB has 8 against 5, so only B02SA should be
        ' listed.
        Sql("INSERT INTO stock (idcodigo, idcentro, idalmacen, actual, minimo) VALUES ('B02SA', 1, 1, 2, 5)")
        Sql("INSERT INTO stock (idcodigo, idcentro, idalmacen, actual, minimo) VALUES ('B02SB', 1, 1, 8, 5)")
        Using Botones As UserControl1 = Abre()
            Dim Grid As DataGridView = Pestana(Botones, 2, "StockDataGridView")

            Dim Filas As List(Of DataGridViewRow) = DelTest(Grid, "IdcodigoDataGridViewTextBoxColumn", "B02S")
            Assert.Equal(1, Filas.Count)
            Assert.Equal("B02SA", Filas(0).Cells("IdcodigoDataGridViewTextBoxColumn").Value)
            ' The description is joined from the article.
            Assert.Equal("Articulo B02SA", Filas(0).Cells("DescripcionDataGridViewTextBoxColumn").Value)
            Assert.Equal(2.0, CDbl(Filas(0).Cells("ActualDataGridViewTextBoxColumn").Value))
            Assert.Equal(5.0, CDbl(Filas(0).Cells("MinimoDataGridViewTextBoxColumn").Value))
        End Using
    End Sub

    <Fact>
    Public Sub LaPestanaCaducidadMuestraLosLotesQueCaducanEnSesentaDias()
        Sql("DELETE FROM marca WHERE descripcion = 'B02 Marca'")
        Dim Marca As Integer = CInt(Sql("INSERT INTO marca (descripcion) VALUES ('B02 Marca') SELECT SCOPE_IDENTITY()"))
        ' Lote writes this fixed supplier number into each batch.
        Sql("DELETE FROM proveedores WHERE idproveedor = 90201")
        Sql("INSERT INTO proveedores (idproveedor, nombrefiscal) VALUES (90201, 'B02 Proveedor')")
        Articulo("B02CA", Marca)
        ' The batches expired yesterday, are due in 10 days and are due in 90 days; only the
        ' 10-day batch is expected in the tab.
        Lote("B02CA", Date.Today.AddDays(-1), 1)
        Lote("B02CA", Date.Today.AddDays(10), 4)
        Lote("B02CA", Date.Today.AddDays(90), 6)
        Using Botones As UserControl1 = Abre()
            Dim Grid As DataGridView = Pestana(Botones, 3, "CaducidadDataGridView")

            Dim Filas As List(Of DataGridViewRow) = DelTest(Grid, "IdarticuloDataGridViewTextBoxColumn2", "B02CA")
            Assert.Equal(1, Filas.Count)
            Assert.Equal(Date.Today.AddDays(10), CDate(Filas(0).Cells("FecaducidadDataGridViewTextBoxColumn1").Value))
            ' The article, brand and supplier names are joined onto the batch.
            Assert.Equal("Articulo B02CA", Filas(0).Cells("DesArticuloDataGridViewTextBoxColumn1").Value)
            Assert.Equal("B02 Marca", Filas(0).Cells("DesMarcaDataGridViewTextBoxColumn1").Value)
            Assert.Equal(4.0, CDbl(Filas(0).Cells("CantidadDataGridViewTextBoxColumn2").Value))
            Assert.Equal("B02 Proveedor", Filas(0).Cells("NombrefiscalDataGridViewTextBoxColumn1").Value)
        End Using
    End Sub

    <Fact>
    Public Sub LaPestanaTopSumaLoVendidoEnElDiaDeMasAMenos()
        Dim Dia As New Date(2029, 3, 6)
        Sql("DELETE FROM tickets2 WHERE serie = 'B02T'")
        Sql("DELETE FROM tickets WHERE serie = 'B02T'")
        ' Tickets 1 and 2 are paid on the day and ticket 3 is not.
        Ticket(1, 1, Dia.AddHours(9), True, 0, "B02T")
        Ticket(2, 1, Dia.AddHours(11), True, 0, "B02T")
        Ticket(3, 1, Dia.AddHours(12), False, 0, "B02T")
        ' The paid lines are B02TA 1 and 4 and B02TB 3; the unpaid ticket's 10 of B02TB must not
        ' count.
        Linea(1, 1, 1, "B02TA", 1, 1D, "B02T")
        Linea(1, 1, 2, "B02TB", 3, 1D, "B02T")
        Linea(2, 1, 1, "B02TA", 4, 1D, "B02T")
        Linea(3, 1, 1, "B02TB", 10, 1D, "B02T")
        Using Botones As UserControl1 = Abre()
            Botones.FechaDia = Dia
            Dim Grid As DataGridView = Pestana(Botones, 4, "TopDataGridView")

            Dim Filas As List(Of DataGridViewRow) = DelTest(Grid, "IdarticuloDataGridViewTextBoxColumn1", "B02T")
            ' Summed per article, B02TA with 5 comes before B02TB with 3, largest first.
            Assert.Equal({"B02TA", "B02TB"}, Filas.Select(Function(f) CStr(f.Cells("IdarticuloDataGridViewTextBoxColumn1").Value)).ToArray())
            Assert.Equal({5.0, 3.0}, Filas.Select(Function(f) CDbl(f.Cells("CantidadDataGridViewTextBoxColumn1").Value)).ToArray())
            ' The description shown is the sold line's, which Linea sets to Linea followed by the
            ' code.
            Assert.Equal("Linea B02TA", Filas(0).Cells("DescripcionDataGridViewTextBoxColumn1").Value)
        End Using
    End Sub

    ' The control on a shown form, with the host's connection.
    Private Shared Function Abre() As UserControl1
        Dim Formulario As New Form()
        Dim Botones As New UserControl1()
        Botones.CadenaConexion = Gestion
        Formulario.Controls.Add(Botones)
        ' Disposing the control in the test's Using block also disposes its form.
        AddHandler Botones.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        ' DoEvents lets the messages queued by Show run, so the control has finished loading
        ' before the test acts.
        Application.DoEvents()
        Return Botones
    End Function

    ' The names of the control's events, in the order they are raised.
    Private Shared Function Escucha(Botones As UserControl1) As List(Of String)
        Dim Eventos As New List(Of String)
        AddHandler Botones.Accion, Sub() Eventos.Add("Accion")
        AddHandler Botones.Devolucion, Sub() Eventos.Add("Devolucion")
        AddHandler Botones.ResetFinDevolucion, Sub() Eventos.Add("ResetFinDevolucion")
        AddHandler Botones.AbrirCajon, Sub() Eventos.Add("AbrirCajon")
        AddHandler Botones.Factura, Sub() Eventos.Add("Factura")
        AddHandler Botones.Parking, Sub() Eventos.Add("Parking")
        AddHandler Botones.Entrega, Sub() Eventos.Add("Entrega")
        AddHandler Botones.Descuento, Sub() Eventos.Add("Descuento")
        AddHandler Botones.SinIva, Sub() Eventos.Add("SinIva")
        AddHandler Botones.Albaran, Sub() Eventos.Add("Albaran")
        AddHandler Botones.Bonificacion, Sub() Eventos.Add("Bonificacion")
        AddHandler Botones.Invitacion, Sub() Eventos.Add("Invitacion")
        AddHandler Botones.Historico, Sub() Eventos.Add("Historico")
        AddHandler Botones.ConsumoInterno, Sub() Eventos.Add("ConsumoInterno")
        AddHandler Botones.Credito, Sub() Eventos.Add("Credito")
        AddHandler Botones.ModificarPrecio, Sub() Eventos.Add("ModificarPrecio")
        AddHandler Botones.Articulos, Sub() Eventos.Add("Articulos")
        Return Eventos
    End Function

    ''' <summary>
    ''' Presses each named button in the order given.
    ''' </summary>
    Private Shared Sub Pulsa(Botones As UserControl1, ParamArray Nombres() As String)
        For Each Nombre As String In Nombres
            Busca(Of Button)(Botones, Nombre).PerformClick()
        Next
    End Sub

    ' Opens a tab as the user's click does and returns its grid.
    Private Shared Function Pestana(Botones As UserControl1, Indice As Integer, Grid As String) As DataGridView
        ' Setting SelectedIndex switches tabs as a click does, and DoEvents lets the tab's loading
        ' run before the grid is read.
        Busca(Of TabControl)(Botones, "TabControl1").SelectedIndex = Indice
        Application.DoEvents()
        Return Busca(Of DataGridView)(Botones, Grid)
    End Function

    ' The grid's rows whose cell in Columna starts with Prefijo (the test's own rows).
    Private Shared Function DelTest(Grid As DataGridView, Columna As String, Prefijo As String) As List(Of DataGridViewRow)
        ' Only the test's own rows are kept, out of whatever else the database holds.
        Return Grid.Rows.Cast(Of DataGridViewRow)().Where(Function(f) CStr(f.Cells(Columna).Value).StartsWith(Prefijo)).ToList()
    End Function

    Private Shared Sub Ticket(Numero As Integer, Centro As Integer, Fecha As Date, Pagado As Boolean, FormaPago As Integer, Optional Serie As String = "B02A")
        ' Each ticket gets the shared Ejercicio, and Serie defaults to B02A.
        Sql("INSERT INTO tickets (ejercicio, idcentro, serie, numero, fecha, pagado, idfpago) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", Ejercicio, Centro, Serie, Numero, Fecha, Pagado, FormaPago)
    End Sub

    Private Shared Sub Linea(Numero As Integer, Centro As Integer, Nli As Integer, Articulo As String, Cantidad As Double, Precio As Decimal, Optional Serie As String = "B02A")
        ' @p7 is used twice, so canservida equals cantidad.
        Sql("INSERT INTO tickets2 (ejercicio, idcentro, serie, numero, nli, idarticulo, descripcion, cantidad, canservida, precio) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p7, @p8)", Ejercicio, Centro, Serie, Numero, Nli, Articulo, "Linea " & Articulo, Cantidad, Precio)
    End Sub

    ' An article of the test with no stock rows nor batches yet.
    Private Shared Sub Articulo(Codigo As String, Marca As Integer)
        ' Batches and stock are deleted before the article itself.
        Sql("DELETE FROM caducidad WHERE idarticulo = @p0", Codigo)
        Sql("DELETE FROM stock WHERE idcodigo = @p0", Codigo)
        Sql("DELETE FROM articulo WHERE idcodigo = @p0", Codigo)
        Sql("INSERT INTO articulo (idcodigo, descripcion, idmarca) VALUES (@p0, @p1, @p2)", Codigo, "Articulo " & Codigo, Marca)
    End Sub

    Private Shared Sub Lote(Codigo As String, Caduca As Date, Cantidad As Double)
        ' @p2 fills both cantidad and stock, and the supplier is always 90201.
        Sql("INSERT INTO caducidad (idarticulo, fecaducidad, cantidad, stock, idproveedor) VALUES (@p0, @p1, @p2, @p2, 90201)", Codigo, Caduca, Cantidad)
    End Sub

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                ' ExecuteScalar returns the first column of the first row, or Nothing when there
                ' is none.
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        ' The search covers all descendants and takes the first match; a missing name throws on
        ' the index and a wrong type throws on the cast.
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A component of the control that is not among its Controls (the context menu).
    Private Shared Function Miembro(Botones As UserControl1, Nombre As String) As Object
        ' The menu is read through a non-public instance property, since Controls.Find searches
        ' only child controls.
        Return GetType(UserControl1).GetProperty(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Botones)
    End Function

    ' Raises a control's event as the user's key or click does, through its protected On method.
    Private Shared Sub Llama(Control As Control, Metodo As String, Argumentos As EventArgs)
        ' The exact argument type picks the overload, so MouseEventArgs finds
        ' OnMouseDown(MouseEventArgs); protected methods inherited from base classes are found
        ' too.
        Control.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Argumentos.GetType()}, Nothing).Invoke(Control, New Object() {Argumentos})
    End Sub
End Class
