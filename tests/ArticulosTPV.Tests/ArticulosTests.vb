Imports System.Reflection
Imports ArticulosTPV

''' <summary>
''' The jobs of the articles / sections / settings panel (ArticulosTPV) against gestion1 on the SQL Server
''' stand-in: the control sits on a shown form, as its host puts it, and is driven through its
''' buttons, search box, grid and switches. The sections, articles and terminals are this
''' class's own, cleared before each test that uses them.
''' </summary>
Public Class ArticulosTests
    ''' <summary>
    ''' Connection string shared by the control under test and by the Sql helper, so the rows the
    ''' tests write are the rows the control reads.
    ''' </summary>
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"

    <Fact>
    Public Sub LasSeccionesSeVenEnLosBotonesYUnaAbreSusArticulos()
        ' Pera gets code AT001-F1 and barcode 84001001, and Manzana gets AT001-F2 and 84001002,
        ' because PreparaSeccion numbers the names in the order given.
        PreparaSeccion("AT001 Fruta", "AT001-F", {"Pera", "Manzana"})

        Dim Elegido As String = Nothing
        ' With the articles tab and the settings both off, the control opens on its touch buttons
        ' with the sections shown.
        Using Control As UserControl1 = Abre(0, False, False)
            AddHandler Control.CodArticulo, Sub(Codigo) Elegido = Codigo

            BuscaBoton(Control, "AT001 Fruta").PerformClick()

            Dim Textos As String() = Botones(Control).Where(Function(b) b.Visible).Select(Function(b) b.Text).ToArray()
            ' The buttons list the section's articles by description, so Manzana comes before Pera
            ' although it was inserted second.
            Assert.Equal(New String() {"AT001 Fruta Manzana", "AT001 Fruta Pera"}, Textos)

            ' The second button is therefore Pera: the event, CodigoArticulo and
            ' CodigoBarrasArticulo must all give its code AT001-F1 and barcode 84001001.
            Botones(Control)(1).PerformClick()
            Assert.Equal("AT001-F1", Elegido)
            Assert.Equal("AT001-F1", Control.CodigoArticulo)
            Assert.Equal("84001001", Control.CodigoBarrasArticulo)
        End Using
    End Sub

    <Fact>
    Public Sub LosArticulosDeUnaSeccionPasanDePaginaYVuelven()
        ' Seven articles against five buttons, so the first page holds A to E and the second holds
        ' F and G.
        PreparaSeccion("AT001 Muchos", "AT001-M", {"A", "B", "C", "D", "E", "F", "G"})

        Using Control As UserControl1 = Abre(0, False, False)
            BuscaBoton(Control, "AT001 Muchos").PerformClick()
            Assert.Equal("AT001 Muchos A", Botones(Control)(0).Text)
            ' The fifth button is still visible because the first page is full.
            Assert.True(Botones(Control)(4).Visible)

            Busca(Of Button)(Control, "SiguienteArticulosButton").PerformClick()
            ' On the second page only two buttons stay visible, and the other three are hidden
            ' rather than left with old text.
            Assert.Equal(New String() {"AT001 Muchos F", "AT001 Muchos G"}, Botones(Control).Where(Function(b) b.Visible).Select(Function(b) b.Text).ToArray())

            ' The last page stays where it is.
            Busca(Of Button)(Control, "SiguienteArticulosButton").PerformClick()
            Assert.Equal("AT001 Muchos F", Botones(Control)(0).Text)

            Busca(Of Button)(Control, "AnteriorArticulosButton").PerformClick()
            ' One step back returns to the first page, A to E.
            Assert.Equal("AT001 Muchos A", Botones(Control)(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub LaBusquedaMuestraLosArticulosYUnoPulsadoPasaAlTicket()
        PreparaSeccion("AT001 Busca", "AT001-B", {"Tornillo", "Tuerca"})

        Dim Elegido As String = Nothing
        ' With the articles tab on, the search panel is shown.
        Using Control As UserControl1 = Abre(0, True, False)
            AddHandler Control.CodArticulo, Sub(Codigo) Elegido = Codigo
            Dim Panel As Panel = Busca(Of Panel)(Control, "ArticulosPanel")
            Assert.True(Panel.Visible)
            ' A lower child index is nearer the front, so the search panel must sit over the tab
            ' control and not behind it.
            Assert.True(Control.Controls.GetChildIndex(Panel) < Control.Controls.GetChildIndex(Busca(Of TabControl)(Control, "TabControl1")))

            ' Setting Text runs the search as typing does, and only Tuerca matches this prefix.
            Busca(Of TextBox)(Control, "BuscarTextBox").Text = "AT001 Busca Tu"
            Dim Grid As DataGridView = Busca(Of DataGridView)(Control, "ArticulosDataGridView")
            Assert.Equal(1, Grid.Rows.Count)
            Assert.Equal("AT001 Busca Tuerca", CStr(Grid.Rows(0).Cells("DescripcionDataGridViewTextBoxColumn").Value))
            ' The price and stock come from PreparaSeccion's 3.5 and 12.
            Assert.Equal(3.5D, CDec(Grid.Rows(0).Cells("PvptpvDataGridViewTextBoxColumn").Value))
            Assert.Equal(12.0, CDbl(Grid.Rows(0).Cells("Stock").Value))

            ' Tuerca is the second name given, so its code is AT001-B2 and its barcode is
            ' 84001002.
            PulsaFila(Grid, 0)
            Assert.Equal("AT001-B2", Elegido)
            Assert.Equal("84001002", Control.CodigoBarrasArticulo)
        End Using
    End Sub

    <Fact>
    Public Sub ElPanelDeAjustesMuestraLosDelTerminalYGuardaLosCambios()
        ' This terminal number is used by this test alone, so its configtpv row cannot clash with
        ' the 9102 and 9103 rows of the other tests.
        Const Terminal As Integer = 9101
        Sql("DELETE FROM configtpv WHERE terminal = @p0", Terminal)
        ' Returns, credit and the display are on, with the display on COM3; parking is left unset,
        ' so it reads as off.
        Sql("INSERT INTO configtpv (terminal, devolucion, credito, visor, visorpuerto, visorconfiguracion) VALUES (@p0, 1, 1, 1, 'COM3', '19200,8,1')", Terminal)

        Dim Avisos As New List(Of String)
        ' The control is built here and its handlers are attached before Abre shows it, so the
        ' events raised while the settings load are caught too.
        Dim Control As New UserControl1()
        AddHandler Control.BotonCheckDevolucionVisible, Sub(Estado) Avisos.Add("Devolucion " & Estado)
        AddHandler Control.BotonCheckCreditoVisible, Sub(Estado) Avisos.Add("Credito " & Estado)
        AddHandler Control.BotonCheckParkingVisible, Sub(Estado) Avisos.Add("Parking " & Estado)
        Using Abre(Control, Terminal, False, True)
            Assert.True(Busca(Of Panel)(Control, "AjustesPanel").Visible)
            Assert.True(Busca(Of BotonCheck.BotonCheck)(Control, "BotonCheckDevolucion").Estado)
            Assert.True(Busca(Of BotonCheck.BotonCheck)(Control, "BotonCheckCredito").Estado)
            Assert.False(Busca(Of BotonCheck.BotonCheck)(Control, "BotonCheckParking").Estado)
            Assert.True(Busca(Of CheckBox)(Control, "VisorCheckBox").Checked)
            Assert.Equal("COM3", Busca(Of ComboBox)(Control, "VisorPuertoComboBox").Text)
            ' Loading the terminal's settings already tells the host that the return button is
            ' visible.
            Assert.Contains("Devolucion True", Avisos)

            ' Switching parking on updates the existing row: parking becomes 1 and devolucion
            ' stays 1.
            Pulsa(Busca(Of BotonCheck.BotonCheck)(Control, "BotonCheckParking"))
            Assert.Contains("Parking True", Avisos)
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM configtpv WHERE terminal = @p0 AND parking = 1 AND devolucion = 1", Terminal)))

            Busca(Of ComboBox)(Control, "VisorPuertoComboBox").Text = "COM1"
            ' The save picture writes the port typed into the combo box to visorpuerto.
            Pulsa(Busca(Of PictureBox)(Control, "GuardarVisorPictureBox"))
            ' Trim drops any trailing blanks the column returns with the value.
            Assert.Equal("COM1", CStr(Sql("SELECT visorpuerto FROM configtpv WHERE terminal = @p0", Terminal)).Trim())

            ' The host leaves the settings: the touch tab shows again.
            Control.TabAjustes = False
            Assert.False(Busca(Of Panel)(Control, "AjustesPanel").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnTerminalSinAjustesLosCreaAlCambiarUno()
        Const Terminal As Integer = 9102
        Sql("DELETE FROM configtpv WHERE terminal = @p0", Terminal)

        Using Control As UserControl1 = Abre(Terminal, False, True)
            ' The first switch pressed inserts the terminal's row, with abrircajon set to 1 and
            ' factura, which was never touched, set to 0.
            Pulsa(Busca(Of BotonCheck.BotonCheck)(Control, "BotonCheckAbrirCajon"))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM configtpv WHERE terminal = @p0 AND abrircajon = 1 AND factura = 0", Terminal)))
        End Using
    End Sub

    <Fact>
    Public Sub LaBalanzaGuardadaQuedaParaElTicket()
        Const Terminal As Integer = 9103
        Sql("DELETE FROM configtpv WHERE terminal = @p0", Terminal)

        Using Control As UserControl1 = Abre(Terminal, False, True)
            Busca(Of CheckBox)(Control, "BalanzaCheckBox").Checked = True
            Busca(Of ComboBox)(Control, "BalanzaPuertoComboBox").Text = "COM2"
            Busca(Of ComboBox)(Control, "BalanzaConfiguracionComboBox").Text = "9600,8,1"
            ' Saving the scale writes its port and settings, joined by a comma, to balanza.dll in
            ' the current directory (COM2 and 9600,8,1 give COM2,9600,8,1), and also stores them
            ' in configtpv.
            Pulsa(Busca(Of PictureBox)(Control, "GuardarBalanzaPictureBox"))
            Assert.Equal("COM2,9600,8,1", IO.File.ReadAllText("balanza.dll"))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM configtpv WHERE terminal = @p0 AND balanza = 1 AND balanzapuerto = 'COM2'", Terminal)))

            ' With the scale switched off, saving deletes the file again.
            Busca(Of CheckBox)(Control, "BalanzaCheckBox").Checked = False
            Pulsa(Busca(Of PictureBox)(Control, "GuardarBalanzaPictureBox"))
            Assert.False(IO.File.Exists("balanza.dll"))
        End Using
    End Sub

    ' Section Descripcion, visible on the till, with one article for each name (codes Prefijo1,
    ' Prefijo2 ..., barcodes 8400100n, price 3.5 and stock 12). Returns the section's code.
    Private Shared Function PreparaSeccion(Descripcion As String, Prefijo As String, Nombres As String()) As Integer
        ' Earlier runs are cleared first: every article whose code starts with the prefix, then
        ' the section with this description.
        Sql("DELETE FROM articulo WHERE idcodigo LIKE @p0", Prefijo & "%")
        Sql("DELETE FROM seccion WHERE descripcion = @p0", Descripcion)
        Sql("INSERT INTO seccion (descripcion, visibletpv) VALUES (@p0, 1)", Descripcion)
        ' The new code is read back by description, which the delete above keeps unique.
        Dim Seccion As Integer = CInt(Sql("SELECT idcodigo FROM seccion WHERE descripcion = @p0", Descripcion))
        For i As Integer = 0 To Nombres.Length - 1
            ' Codes and barcodes count from 1, so the third name gets Prefijo3 and 84001003.
            Sql("INSERT INTO articulo (idcodigo, descripcion, codbarras, pvptpv, existencias, idseccion) VALUES (@p0, @p1, @p2, 3.5, 12, @p3)",
                Prefijo & (i + 1), Descripcion & " " & Nombres(i), "8400100" & (i + 1), Seccion)
        Next
        Return Seccion
    End Function

    Private Shared Function Abre(Terminal As Integer, TabArticulos As Boolean, TabAjustes As Boolean) As UserControl1
        Return Abre(New UserControl1(), Terminal, TabArticulos, TabAjustes)
    End Function

    ' The control on a shown form, as the host sets it: connection, terminal and which panel it
    ' shows. Disposing the control closes the form.
    Private Shared Function Abre(Control As UserControl1, Terminal As Integer, TabArticulos As Boolean, TabAjustes As Boolean) As UserControl1
        Dim Formulario As New Form()
        ' The connection, terminal and tabs are set before the form is shown, so the control loads
        ' with them.
        Control.CadenaConexion = Gestion
        Control.Terminal = Terminal
        Control.TabArticulos = TabArticulos
        Control.TabAjustes = TabAjustes
        Formulario.Controls.Add(Control)
        ' Disposing the control in a test's Using block also disposes its form.
        AddHandler Control.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        Return Control
    End Function

    Private Shared Function Botones(Control As UserControl1) As Button()
        ' These are the five buttons that show sections or articles, in screen order, so a page
        ' holds at most five.
        Return New Button() {Busca(Of Button)(Control, "Button1"), Busca(Of Button)(Control, "Button2"), Busca(Of Button)(Control, "Button3"), Busca(Of Button)(Control, "Button4"), Busca(Of Button)(Control, "Button5")}
    End Function

    ' Pages through the sections until a button shows Texto (other sections of gestion1 may come first).
    Private Shared Function BuscaBoton(Control As UserControl1, Texto As String) As Button
        ' At most 201 pages are tried before the test fails.
        For Pagina As Integer = 0 To 200
            Dim Boton As Button = Botones(Control).FirstOrDefault(Function(b) b.Visible AndAlso b.Text = Texto)
            If Boton IsNot Nothing Then Return Boton
            Busca(Of Button)(Control, "SiguienteSeccionButton").PerformClick()
        Next
        Throw New Xunit.Sdk.XunitException("No section button shows " & Texto)
    End Function

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    ' Values bind by position, Valores(0) to @p0 and so on, each typed from its
                    ' .NET value.
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                ' Statements that return no rows give Nothing here.
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        ' The search covers all descendants and takes the first match; a missing name throws on
        ' the index and a wrong type throws on the cast.
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A click of the user on Control.
    Private Shared Sub Pulsa(Control As Control)
        ' OnClick is taken from Control and invoked by reflection, which still runs any override;
        ' this is needed because PictureBox and the switches have no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, New Object() {EventArgs.Empty})
    End Sub

    ' A click on a row of a grid, as the user's click reaches the grid.
    Private Shared Sub PulsaFila(Grid As DataGridView, Fila As Integer)
        ' Column 0 of row Fila raises CellClick as a mouse click on that cell would.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(0, Fila)})
    End Sub
End Class
