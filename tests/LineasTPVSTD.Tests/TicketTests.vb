Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports LineasTPVSTD

''' <summary>
''' The jobs of the till's sale ticket (LineasTPVSTD) against gestion1 on the SQL Server stand-in: the control
''' sits on a shown form, as its host puts it, and is driven through its scan box, buttons, grid and
''' dialogs. Each test has its own series, articles and card, and clears them first.
''' </summary>
Public Class TicketTests
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    ''' <summary>
    ''' The test year and centre keep these rows apart from real data; Abre clears them per series.
    ''' </summary>
    Private Const Ejercicio As Short = 2913
    Private Const Centro As Integer = 13

    Public Sub New()
        ' The till is Spanish: its dialogs read "2,5" as two and a half.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
    End Sub

    ''' <summary>
    ''' Two scans of one article at 2,42: one line of quantity 2, stock 10 → 8, total 2 × 2,42 =
    ''' 4,84, and BorraCantidadBoton is raised once per scan.
    ''' </summary>
    <Fact>
    Public Sub UnTicketNuevoSumaLasLineasQueSeLeen()
        Articulo("T13VA", 2.42D, 1, 10)
        Using Ticket As UserControl1 = Abre("T13A")
            Dim Borrar As Integer = 0
            AddHandler Ticket.BorraCantidadBoton, Sub() Borrar += 1

            ' New writes the ticket header and gives the ticket a positive number; the scans below
            ' are checked against that ticket.
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Assert.True(Ticket.Numero > 0)
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM tickets WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13A' AND numero = @p2", Ejercicio, Centro, Ticket.Numero)))

            Lee(Ticket, "T13VA")
            Lee(Ticket, "T13VA")

            ' The second scan of the same article raises the quantity of its line.
            Dim Lineas As DataGridView = Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView")
            Assert.Equal(1, Lineas.Rows.Count)
            ' Cell 8 holds the line's quantity, as these tests read it.
            Assert.Equal(2.0, CDbl(Lineas.Rows(0).Cells(8).Value))
            Assert.Equal(8.0, Stock("T13VA"))
            Assert.Equal(2, Borrar)
            ' 4,84 with VAT type 1 (21 %) included: 4 of base and 0,84 of VAT.
            Assert.Equal(4.84, Ticket.TotalTicket)
            Assert.Equal(4.0, Ticket.BI)
            Assert.Equal(0.84, Ticket.Iva)
        End Using
    End Sub

    ''' <summary>
    ''' With stock 0 the scan raises NoStock with the code, adds no line and leaves the total at 0.
    ''' </summary>
    <Fact>
    Public Sub UnArticuloSinStockNoEntraEnElTicket()
        Articulo("T13VB", 1D, 1, 0)
        Using Ticket As UserControl1 = Abre("T13B")
            Dim SinStock As String = ""
            AddHandler Ticket.NoStock, Sub(Codigo As String, Descripcion As String) SinStock = Codigo
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()

            Lee(Ticket, "T13VB")

            Assert.Equal("T13VB", SinStock)
            Assert.Equal(0, Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView").Rows.Count)
            Assert.Equal(0.0, Ticket.TotalTicket)
        End Using
    End Sub

    ''' <summary>
    ''' In return mode a scan enters quantity -1: stock 0 → 1 and total -3. ResetDevolucion is
    ''' raised and BotonDevolucion goes back to False, so the mode lasts for one scan.
    ''' </summary>
    <Fact>
    Public Sub UnaDevolucionEntraEnNegativoYVuelveAlStock()
        Articulo("T13VH", 3D, 1, 0)
        Using Ticket As UserControl1 = Abre("T13H")
            Dim Reset As Boolean = False
            AddHandler Ticket.ResetDevolucion, Sub() Reset = True
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()

            ' Set after New and before the scan it applies to.
            Ticket.BotonDevolucion = True
            Lee(Ticket, "T13VH")

            Assert.Equal(-1.0, CDbl(Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView").Rows(0).Cells(8).Value))
            Assert.Equal(1.0, Stock("T13VH"))
            Assert.Equal(-3.0, Ticket.TotalTicket)
            Assert.True(Reset)
            Assert.False(Ticket.BotonDevolucion)
        End Using
    End Sub

    ''' <summary>
    ''' One batch expired 20 days ago with 4 units, another expires in 3 days with 10. With a 5-day
    ''' warning, the sale deletes the expired batch, raises Caducidad for the 3-day batch and takes
    ''' 2,5 from it: 10 − 2,5 = 7,5, with one batch row left.
    ''' </summary>
    <Fact>
    Public Sub UnaVentaBorraLosLotesCaducadosYDescuentaDelPrimeroQueVale()
        Articulo("T13VJ", 1D, 1, 10)
        ' The article warns 5 days before a batch expires.
        Sql("UPDATE articulo SET idserigrafia = 5 WHERE idcodigo = 'T13VJ'")
        ' This expired batch must be removed, not drawn from.
        Sql("INSERT INTO caducidad (idarticulo, fecaducidad, stock) VALUES ('T13VJ', @p0, 4)", Date.Today.AddDays(-20))
        Sql("INSERT INTO caducidad (idarticulo, fecaducidad, stock) VALUES ('T13VJ', @p0, 10)", Date.Today.AddDays(3))
        Using Ticket As UserControl1 = Abre("T13J")
            Dim Aviso As String = ""
            ' The date is formatted as yyyyMMdd, so only the day is compared and not the time.
            AddHandler Ticket.Caducidad, Sub(Codigo As String, Descripcion As String, Fecha As Date) Aviso = Codigo & " " & Fecha.ToString("yyyyMMdd")
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()

            ' A weighed quantity of 2,5 comes off the batch as it is.
            Ticket.Cantidad = 2.5
            Lee(Ticket, "T13VJ")

            Assert.Equal("T13VJ " & Date.Today.AddDays(3).ToString("yyyyMMdd"), Aviso)
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM caducidad WHERE idarticulo = 'T13VJ'")))
            Assert.Equal(7.5, CDbl(Sql("SELECT stock FROM caducidad WHERE idarticulo = 'T13VJ'")))
        End Using
    End Sub

    ''' <summary>
    ''' Ampliar toggles: the first click hides the totals and lengthens the grid, the second brings
    ''' both back to the exact height they had.
    ''' </summary>
    <Fact>
    Public Sub AmpliarDejaLasLineasSobreLosTotalesYVuelve()
        Using Ticket As UserControl1 = Abre("T13I")
            Dim Lineas As DataGridView = Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView")
            Dim Alto As Integer = Lineas.Height
            Busca(Of Button)(Ticket, "AmpliarRadButton").PerformClick()
            Assert.False(Busca(Of Panel)(Ticket, "TotalesPanel").Visible)
            Assert.True(Lineas.Height > Alto)
            Busca(Of Button)(Ticket, "AmpliarRadButton").PerformClick()
            Assert.True(Busca(Of Panel)(Ticket, "TotalesPanel").Visible)
            Assert.Equal(Alto, Lineas.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Price 5 is changed to 3, so the total is 3; then a 10 % discount gives 3 × 0,9 = 2,7, with
    ''' DtoCabecera reporting the 0,3 taken off.
    ''' </summary>
    <Fact>
    Public Sub ElPrecioYElDescuentoDeUnaLineaCambian()
        Articulo("T13VC", 5D, 2, 10)
        Using Ticket As UserControl1 = Abre("T13C")
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Lee(Ticket, "T13VC")
            ' The line buttons work on the row picked here.
            PulsaFila(Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView"), 0)

            ' Teclea arms the timer before the click that opens the dialog, because PerformClick
            ' only returns once the modal dialog has closed.
            Teclea("3")
            Busca(Of Button)(Ticket, "PrecioLineaRadButton").PerformClick()
            Assert.Equal(3D, CDec(Sql("SELECT precio FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13C' AND numero = @p2", Ejercicio, Centro, Ticket.Numero)))
            Assert.Equal(3.0, Ticket.TotalTicket)

            Teclea("10")
            Busca(Of Button)(Ticket, "DescuentoLineaRadButton").PerformClick()
            Assert.Equal(10.0, CDbl(Sql("SELECT dto FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13C' AND numero = @p2", Ejercicio, Centro, Ticket.Numero)))
            Assert.Equal(2.7, Ticket.TotalTicket)
            Assert.Equal(0.3, Ticket.DtoCabecera)
        End Using
    End Sub

    ''' <summary>
    ''' Deleting the first line (T13VD) gives back its unit: stock 9 → 10. Only T13VE stays, so the
    ''' total is 2.
    ''' </summary>
    <Fact>
    Public Sub UnaLineaBorradaDevuelveSuStock()
        Articulo("T13VD", 1D, 1, 10)
        Articulo("T13VE", 2D, 1, 10)
        Using Ticket As UserControl1 = Abre("T13D")
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Lee(Ticket, "T13VD")
            Lee(Ticket, "T13VE")
            Assert.Equal(9.0, Stock("T13VD"))

            PulsaFila(Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView"), 0)
            Busca(Of Button)(Ticket, "BorraLineaRadButton").PerformClick()

            Dim Lineas As DataGridView = Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView")
            Assert.Equal(1, Lineas.Rows.Count)
            ' Cell 6 holds the article code; it is trimmed of any padding.
            Assert.Equal("T13VE", CStr(Lineas.Rows(0).Cells(6).Value).Trim())
            Assert.Equal(10.0, Stock("T13VD"))
            Assert.Equal(2.0, Ticket.TotalTicket)
        End Using
    End Sub

    ''' <summary>
    ''' The row picked in the first ticket must not carry over. After New and a scan of T13VM, the
    ''' delete finds no picked row and removes nothing, so one line stays and both stocks stay at 9.
    ''' </summary>
    <Fact>
    Public Sub UnTicketNuevoOlvidaLaLineaElegidaEnElAnterior()
        Articulo("T13VL", 1D, 1, 10)
        Articulo("T13VM", 2D, 1, 10)
        Using Ticket As UserControl1 = Abre("T13L")
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Lee(Ticket, "T13VL")
            PulsaFila(Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView"), 0)

            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Lee(Ticket, "T13VM")
            Busca(Of Button)(Ticket, "BorraLineaRadButton").PerformClick()

            Assert.Equal(1, Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView").Rows.Count)
            Assert.Equal(9.0, Stock("T13VL"))
            Assert.Equal(9.0, Stock("T13VM"))
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoDeBarrasLeeSuArticuloYUnCuponEntraEnElTicket()
        Articulo("T13VK", 1.5D, 2, 10)
        ' Clears barcode rows left by earlier runs before mapping T13EAN to T13VK.
        Sql("DELETE FROM codbarras WHERE ean = 'T13EAN'")
        Sql("INSERT INTO codbarras (idarticulo, ean) VALUES ('T13VK', 'T13EAN')")
        Using Ticket As UserControl1 = Abre("T13K")
            ' 1 when the barcode is found, filling the private CodigoEAN and DescripcionEAN and
            ' the PrecioEAN property; 0 for an unknown code.
            Assert.Equal(1, Ticket.LeeDatosEAN("T13EAN"))
            Assert.Equal("T13VK", CStr(Campo(Ticket, "CodigoEAN")))
            Assert.Equal("Articulo T13VK", CStr(Campo(Ticket, "DescripcionEAN")).Trim())
            Assert.Equal(1.5, Ticket.PrecioEAN)
            Assert.Equal(0, Ticket.LeeDatosEAN("T13SINEAN"))

            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Assert.Equal(1S, Ticket.ActualizaCupon(Ejercicio, Centro, "T13K", Ticket.Numero, "CUPON", 1, "Cupon", 1, -2, 0, 1))
            Assert.Equal(-2D, CDec(Sql("SELECT precio FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13K' AND numero = @p2 AND nli = 1 AND idarticulo = 'CUPON'", Ejercicio, Centro, Ticket.Numero)))
        End Using
    End Sub

    ''' <summary>
    ''' Cancelling after two scans gives the stock back (10 → 8 → 10), deletes the header and lines,
    ''' sets Numero to 0 and raises Cancelar.
    ''' </summary>
    <Fact>
    Public Sub UnTicketCanceladoSeBorraYDevuelveElStock()
        Articulo("T13VF", 1D, 1, 10)
        Using Ticket As UserControl1 = Abre("T13F")
            Dim Cancelado As Boolean = False
            AddHandler Ticket.Cancelar, Sub() Cancelado = True
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            ' Kept before cancelling, because cancelling sets Numero to 0.
            Dim Numero As Integer = Ticket.Numero
            Lee(Ticket, "T13VF")
            Lee(Ticket, "T13VF")

            Busca(Of Button)(Ticket, "CancelarRadButton").PerformClick()

            Assert.True(Cancelado)
            Assert.Equal(0, Ticket.Numero)
            Assert.Equal(10.0, Stock("T13VF"))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM tickets WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13F' AND numero = @p2", Ejercicio, Centro, Numero)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = 'T13F' AND numero = @p2", Ejercicio, Centro, Numero)))
        End Using
    End Sub

    ''' <summary>
    ''' The card is picked through FrmTarjetasCliente, then the ticket is charged. Tarjeta is raised
    ''' twice with the card's reference, Cobrar is raised, and one movement row is written for the
    ''' ticket number.
    ''' </summary>
    <Fact>
    Public Sub UnTicketConTarjetaSeCobraYApuntaSuMovimiento()
        Articulo("T13VG", 4D, 1, 10)
        ' Movements are deleted before the card they belong to.
        Sql("DELETE FROM tarjetamovimientos WHERE idtarjeta = 'T13TARJETA'")
        Sql("DELETE FROM tarjetas WHERE referencia = 'T13TARJETA'")
        Sql("INSERT INTO tarjetas (referencia, fecalta, idcliente) VALUES ('T13TARJETA', @p0, 0)", Date.Today)
        Using Ticket As UserControl1 = Abre("T13G")
            Dim Tarjetas As New List(Of String)
            Dim Cobrado As Boolean = False
            AddHandler Ticket.Tarjeta, Sub(Tarjeta As String, Puntos As Integer) Tarjetas.Add(Tarjeta)
            AddHandler Ticket.Cobrar, Sub() Cobrado = True
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()

            ' The card is looked for by its reference and taken with a double click.
            Dialogo(Of FrmTarjetasCliente)(
                Sub(Tarjeta)
                    Dim Texto As TextBox = Busca(Of TextBox)(Tarjeta, "BuscaTextBox")
                    Texto.Text = "T13TARJETA"
                    ' Enter in the search box runs the search; a double click on row 0 then takes
                    ' the card.
                    Llama(Texto, "OnKeyPress", New KeyPressEventArgs(Chr(Keys.Enter)))
                    Llama(Busca(Of DataGridView)(Tarjeta, "TarjetasDataGridView"), "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                End Sub)
            ' This click opens the card dialog modally; the timer armed above handles it.
            Llama(Busca(Of PictureBox)(Ticket, "PictureBoxEAN"), "OnClick", EventArgs.Empty)
            Assert.Equal("T13TARJETA", Ticket.IDTarjeta)

            Lee(Ticket, "T13VG")
            Busca(Of Button)(Ticket, "CobrarRadButton").PerformClick()

            Assert.Equal(New String() {"T13TARJETA", "T13TARJETA"}, Tarjetas.ToArray())
            Assert.True(Cobrado)
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM tarjetamovimientos WHERE idtarjeta = 'T13TARJETA' AND idticket = @p0", Ticket.Numero)))
        End Using
    End Sub

    ''' <summary>
    ''' On the keypad, 2, comma and 5 build "2,5", which es-ES reads as 2.5; Aceptar sets
    ''' DialogResult to OK.
    ''' </summary>
    <Fact>
    Public Sub ElDialogoDePrecioDevuelveLoTecleado()
        Using Precio As New FrmPrecio("Articulo")
            Precio.Show()
            For Each Tecla As String In {"RadButton2", "RadButtonComa", "RadButton5", "AceptarRadButton"}
                Busca(Of Button)(Precio, Tecla).PerformClick()
            Next
            Assert.Equal(DialogResult.OK, Precio.DialogResult)
            Assert.Equal(2.5, Precio.oEntregado)
        End Using
    End Sub

    ''' <summary>
    ''' Enter on an emptied field leaves DialogResult at None, so the dialog does not accept.
    ''' </summary>
    <Fact>
    Public Sub ElDialogoDePrecioNoAceptaConEnterElPrecioBorrado()
        Using Precio As New FrmPrecio("Articulo")
            Precio.Show()
            Busca(Of Button)(Precio, "RadButton3").PerformClick()
            ' The price is then erased with the keyboard and Enter is pressed on the empty field.
            Dim Caja As TextBox = Busca(Of TextBox)(Precio, "EntregadoRadTextBox")
            Caja.Text = ""
            Llama(Caja, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(DialogResult.None, Precio.DialogResult)
        End Using
    End Sub

    ''' <summary>
    ''' Keypad presses are added to the typed text: "12" followed by 5 gives 125.
    ''' </summary>
    <Fact>
    Public Sub ElTecladoDelDialogoDePrecioSigueLoEscrito()
        Using Precio As New FrmPrecio("Articulo")
            Precio.Show()
            ' 12 is typed on the keyboard, then 5 is pressed on the keypad.
            Busca(Of TextBox)(Precio, "EntregadoRadTextBox").Text = "12"
            Busca(Of Button)(Precio, "RadButton5").PerformClick()
            Busca(Of Button)(Precio, "AceptarRadButton").PerformClick()
            Assert.Equal(125.0, Precio.oEntregado)
        End Using
    End Sub

    ''' <summary>
    ''' Ejercicio defaults to the current year and is then not written into the host's code; once it
    ''' holds another year, it is.
    ''' </summary>
    <Fact>
    Public Sub ElDisenadorNoEscribeEnElAnfitrionElEjercicioEnCurso()
        Using Ticket As New UserControl1()
            ' What the designer asks before it writes a property into the host form's code.
            Dim Propiedad As System.ComponentModel.PropertyDescriptor = System.ComponentModel.TypeDescriptor.GetProperties(Ticket)("Ejercicio")
            Assert.Equal(CShort(Date.Now.Year), Ticket.Ejercicio)
            Assert.False(Propiedad.ShouldSerializeValue(Ticket))
            Ticket.Ejercicio = Ejercicio
            Assert.True(Propiedad.ShouldSerializeValue(Ticket))
        End Using
    End Sub

    ''' <summary>
    ''' Cantidad 3, then a scan, adds the whole 3 to the existing line: 1 + 3 = 4, and stock 10 − 4
    ''' = 6.
    ''' </summary>
    <Fact>
    Public Sub UnaCantidadLeidaOtraVezSumaEnteraALaLinea()
        Articulo("T13VR", 1D, 1, 10)
        Using Ticket As UserControl1 = Abre("T13R")
            Busca(Of Button)(Ticket, "NuevoRadButton").PerformClick()
            Lee(Ticket, "T13VR")
            Ticket.Cantidad = 3
            Lee(Ticket, "T13VR")

            Dim Lineas As DataGridView = Busca(Of DataGridView)(Ticket, "LineasTicketRadGridView")
            Assert.Equal(1, Lineas.Rows.Count)
            Assert.Equal(4.0, CDbl(Lineas.Rows(0).Cells(8).Value))
            Assert.Equal(6.0, Stock("T13VR"))
        End Using
    End Sub

    ' The control on a shown form, with the keys of a ticket of this test's series and the VAT
    ' rates of its year (type 1, 21 %; type 2, 10 %).
    Private Shared Function Abre(Serie As String) As UserControl1
        ' The year row is rebuilt with rates 21 and 10, so VAT types 1 and 2 resolve. The totals
        ' these tests check depend on these rates.
        Sql("DELETE FROM ejercicio WHERE ejercicio = @p0", Ejercicio)
        Sql("INSERT INTO ejercicio (ejercicio, ivarepercutido1, ivarepercutido2) VALUES (@p0, 21, 10)", Ejercicio)
        ' Lines are deleted before headers, and only for this series, so other tests' tickets are
        ' left alone.
        Sql("DELETE FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = @p2", Ejercicio, Centro, Serie)
        Sql("DELETE FROM tickets WHERE ejercicio = @p0 AND idcentro = @p1 AND serie = @p2", Ejercicio, Centro, Serie)
        Dim Formulario As New Form()
        Dim Ticket As New UserControl1()
        ' The keys are set before the form is shown, so the control loads with the test's
        ' database, year, centre and series.
        Ticket.CadenaConexion = Gestion
        Ticket.Ejercicio = Ejercicio
        Ticket.Centro = Centro
        Ticket.Serie = Serie
        ' Warehouse 1 matches the stock rows that Articulo writes.
        Ticket.Almacen = 1
        Formulario.Controls.Add(Ticket)
        ' Disposing the control also disposes its hidden host form, so the test's Using block
        ' cleans up both.
        AddHandler Ticket.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        ' Lets the load and show handlers run before the test starts driving the control.
        Application.DoEvents()
        Return Ticket
    End Function

    ' An article of the till with its price, VAT type and stock in the test's centre.
    Private Shared Sub Articulo(Codigo As String, Precio As Decimal, Iva As Integer, Stock As Double)
        ' Dependent batch and stock rows go before the article, clearing leftovers from earlier
        ' runs.
        Sql("DELETE FROM caducidad WHERE idarticulo = @p0", Codigo)
        Sql("DELETE FROM stock WHERE idcodigo = @p0", Codigo)
        Sql("DELETE FROM articulo WHERE idcodigo = @p0", Codigo)
        Sql("INSERT INTO articulo (idcodigo, descripcion, pvptpv, iva) VALUES (@p0, @p1, @p2, @p3)", Codigo, "Articulo " & Codigo, Precio, Iva)
        ' Stock is put in warehouse 1 of the test's centre, the place Stock reads from.
        Sql("INSERT INTO stock (idcodigo, idcentro, idalmacen, actual) VALUES (@p0, @p1, 1, @p2)", Codigo, Centro, Stock)
    End Sub

    Private Shared Function Stock(Codigo As String) As Double
        Return CDbl(Sql("SELECT actual FROM stock WHERE idcodigo = @p0 AND idcentro = @p1 AND idalmacen = 1", Codigo, Centro))
    End Function

    ' A code typed in the scan box and ended with Enter.
    Private Shared Sub Lee(Ticket As UserControl1, Codigo As String)
        Dim Caja As TextBox = Busca(Of TextBox)(Ticket, "CodigoRadTextBox")
        Caja.Text = Codigo
        ' Enter is raised through OnKeyDown, because no real keystroke reaches the box.
        Llama(Caja, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ' The amount typed on the price dialog's keypad when it opens next.
    Private Shared Sub Teclea(Cifras As String)
        Dialogo(Of FrmPrecio)(
            Sub(Precio)
                For Each Cifra As Char In Cifras
                    ' Button names are RadButton plus the character, so Cifras may hold only
                    ' digits; the comma button has another name.
                    Busca(Of Button)(Precio, "RadButton" & Cifra).PerformClick()
                Next
                Busca(Of Button)(Precio, "AceptarRadButton").PerformClick()
            End Sub)
    End Sub

    ' Runs Accion on the next dialog of type T once it is shown.
    Private Shared Sub Dialogo(Of T As Form)(Accion As Action(Of T))
        ' A Forms timer ticks on the UI thread, including inside the message loop of a modal
        ' dialog. This lets it reach a dialog that is blocking the caller.
        Dim Reloj As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler Reloj.Tick,
            Sub()
                ' Only a shown dialog counts; until one appears, the tick retries every 50 ms.
                Dim Abierto As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If Abierto Is Nothing Then Exit Sub
                ' Stopped and disposed before Accion runs, so Accion runs once even if it pumps
                ' messages.
                Reloj.Stop()
                Reloj.Dispose()
                Accion(Abierto)
            End Sub
        Reloj.Start()
    End Sub

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Campo(Ticket As UserControl1, Nombre As String) As Object
        ' Reads a private field; throws if no field has that name.
        Return GetType(UserControl1).GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Ticket)
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        ' Find also searches nested containers; indexing with (0) throws when no control has that
        ' name.
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A click on a row of a grid, as the user's click reaches the grid.
    Private Shared Sub PulsaFila(Grid As DataGridView, Fila As Integer)
        ' The click goes to column 7 of the given row.
        Llama(Grid, "OnCellClick", New DataGridViewCellEventArgs(7, Fila))
    End Sub

    ' Raises a control's event as the user's key or click does, through its protected On method.
    Private Shared Sub Llama(Control As Control, Metodo As String, Argumentos As EventArgs)
        ' GetMethod looks for a non-public instance method whose one parameter is exactly the
        ' argument's runtime type.
        Control.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Argumentos.GetType()}, Nothing).Invoke(Control, New Object() {Argumentos})
    End Sub
End Class
