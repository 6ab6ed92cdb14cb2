Imports System.ComponentModel
Imports System.Reflection
Imports PedidoCTPV
Imports Telerik.WinControls.UI

''' <summary>
''' The jobs of the purchase-order line control (PedidoCTPV) against gestion1 on the SQL Server stand-in:
''' the control sits on a shown form, as its host puts it, and is driven through its boxes, buttons
''' and grid. Each test has its own order (series and number) and clears it first; the article,
''' its barcode, the VAT rate and the warehouse are this class's own.
''' </summary>
Public Class PedidoComprasTests
    ''' <summary>
    ''' Both the control (through Abre) and the Sql helper use this connection, so each assertion
    ''' reads the same gestion1 rows that the control wrote.
    ''' </summary>
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    ''' <summary>
    ''' Every order row that these tests insert, delete or query carries this ejercicio, so
    ''' Prepara's DELETE removes only the given series and number within it.
    ''' </summary>
    Private Const Ejercicio As Short = 2032
    ''' <summary>
    ''' Prepara deletes and reinserts this article on every call, so each test sees it with price 6,
    ''' cost 4, stock 25 and VAT type TipoIva, whatever an earlier test left.
    ''' </summary>
    Private Const Articulo As String = "PC013-1"
    Private Const Ean As String = "8400000130011"
    Private Const TipoIva As Integer = 913

    <Fact>
    Public Sub UnArticuloTecleadoPorSuCodigoLlenaLaLineaQueSeGuardaYSeVe()
        Dim Almacen As Integer = Prepara("PC1", 1)

        ' Disposing the control at End Using also disposes its form, through the Disposed handler
        ' that Abre adds.
        Using Control As UserControl1 = Abre("PC1", 1, Almacen)
            ' The lookup runs when the box is validated, so the description, price, PVP and VAT
            ' below are already filled when Teclea returns.
            Teclea(Control, Articulo)
            Assert.Equal("Tornillo de pedido", Busca(Of Control)(Control, "GTexboxDescripcion").Text)
            ' The price box shows 4, the coste that Prepara stored, while the PVP box shows 6, its
            ' pvptpv.
            Assert.Equal(4.0, CDbl(Busca(Of Control)(Control, "GTextBoxNumericoPrecio").Text))
            Assert.Equal(6.0, CDbl(Busca(Of Control)(Control, "PVPRadTextBox").Text))
            ' The combo's SelectedValue is the article's iva column, 913 as Prepara inserted it.
            Assert.Equal(TipoIva, CInt(Busca(Of ComboBox)(Control, "IVARadComboBox").SelectedValue))

            ' The quantity is set directly as text, with no key handling, before OK saves the
            ' line.
            Busca(Of Control)(Control, "GTextBoxNumericoCantidadServidad").Text = "3"
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            Assert.Equal(3.0, CDbl(Sql("SELECT canservida FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 1 AND nli = 1 AND idarticulo = @p2", Ejercicio, "PC1", Articulo)))
            Assert.Equal(4D, CDec(Sql("SELECT precio FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 1 AND nli = 1", Ejercicio, "PC1")))
            ' The line's warehouse is the one that Abre set in Control.Almacen, so it must equal
            ' Prepara's idalmacen.
            Assert.Equal(Almacen, CInt(Sql("SELECT idalmacen FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 1 AND nli = 1", Ejercicio, "PC1")))
            Dim Lineas As RadGridView = Busca(Of RadGridView)(Control, "PedidoRadGridView")
            Assert.Equal(1, Lineas.Rows.Count())
            Assert.Equal(Articulo, CStr(Lineas.Rows(0).Cells(5).Value).Trim())
            ' The expected 12 equals the 3 units typed times the price of 4.
            Assert.Equal(12.0, CDbl(Lineas.Rows(0).Cells(13).Value))
            ' After a save the control is back in Estado 1, the same state that the modify test
            ' expects after OK.
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnArticuloTecleadoPorSuEanMuestraSuCodigo()
        Dim Almacen As Integer = Prepara("PC2", 2)

        Using Control As UserControl1 = Abre("PC2", 2, Almacen)
            ' Only the barcode row that Prepara put in codbarras links this EAN to the article,
            ' and the article box is then rewritten with the article's code.
            Teclea(Control, Ean)

            Assert.Equal(Articulo, Busca(Of Control)(Control, "GTexboxArticulo").Text)
            Assert.Equal(Articulo, Control.CodigoArticulo)
            Assert.Equal("Tornillo de pedido", Busca(Of Control)(Control, "GTexboxDescripcion").Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoQueNoExistePideCrearElArticulo()
        Dim Almacen As Integer = Prepara("PC3", 3)

        Using Control As UserControl1 = Abre("PC3", 3, Almacen)
            Dim Pedido As Boolean = False
            ' The lambda captures the local Pedido, so the assertion below sees whether
            ' CreaArticulo was raised during Teclea.
            AddHandler Control.CreaArticulo, Sub() Pedido = True
            Teclea(Control, "PC013-NO")

            Assert.True(Pedido)
            ' For an unknown code, CodigoArticulo stays empty and ExistenciasArticulo stays False.
            Assert.Equal("", Control.CodigoArticulo)
            Assert.False(Control.ExistenciasArticulo)
        End Using
    End Sub

    <Fact>
    Public Sub LasTeclasQueNoSonCifrasSeRechazan()
        ' Key filtering and discount checks need no database or form, so the control is built
        ' bare, without Abre or Inicia.
        Using Control As New UserControl1()
            Dim Cantidad As Control = Busca(Of Control)(Control, "GTextBoxNumericoCantidadServidad")
            ' A refused key comes back with KeyChar set to ChrW(0), while a digit and backspace
            ' (ChrW(8)) come back unchanged.
            Assert.Equal(ChrW(0), Pulsa(Cantidad, "a"c).KeyChar)
            Assert.Equal("5"c, Pulsa(Cantidad, "5"c).KeyChar)
            Assert.Equal(ChrW(8), Pulsa(Cantidad, ChrW(8)).KeyChar)

            ' A second decimal comma is refused.
            Cantidad.Text = "1,5"
            Assert.True(Pulsa(Cantidad, ","c).Handled)
        End Using
    End Sub

    <Fact>
    Public Sub UnDescuentoFueraDeCeroACienQuedaEnCero()
        Using Control As New UserControl1()
            Dim Dto As Control = Busca(Of Control)(Control, "GTextBoxNumericoDto")
            Dto.Text = "150"
            ' With 150 the handler replaces the text with "0", but a value in range such as 15 is
            ' left as typed.
            Valida(Dto)
            Assert.Equal("0", Dto.Text)

            Dto.Text = "15"
            Valida(Dto)
            Assert.Equal("15", Dto.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnaLineaPulsadaSeModificaSinAnadirOtra()
        Dim Almacen As Integer = Prepara("PC4", 4)
        ' The line is inserted before Abre, so Inicia loads it as grid row 0 with quantity 10 and
        ' price 4.
        Linea("PC4", 4, 1, 10, 4, Almacen)

        Using Control As UserControl1 = Abre("PC4", 4, Almacen)
            ' Clicking a row puts the control in Estado 3 and loads that line's article into the
            ' article box.
            PulsaFila(Busca(Of RadGridView)(Control, "PedidoRadGridView"), 0)
            Assert.Equal(3S, Control.Estado)
            Assert.Equal(Articulo, Busca(Of Control)(Control, "GTexboxArticulo").Text.Trim())

            Busca(Of Control)(Control, "GTextBoxNumericoCantidadServidad").Text = "7"
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            ' A count of 1 shows that OK rewrote the clicked line rather than adding a second one.
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 4", Ejercicio, "PC4")))
            ' canservida was 10 from Linea, and OK replaced it with the 7 typed.
            Assert.Equal(7.0, CDbl(Sql("SELECT canservida FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 4 AND nli = 1", Ejercicio, "PC4")))
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnaLineaPulsadaSeBorra()
        Dim Almacen As Integer = Prepara("PC5", 5)
        Linea("PC5", 5, 1, 10, 4, Almacen)
        ' Two lines, nli 1 and nli 2, so grid row 1 below is the second line.
        Linea("PC5", 5, 2, 2, 4, Almacen)

        Using Control As UserControl1 = Abre("PC5", 5, Almacen)
            PulsaFila(Busca(Of RadGridView)(Control, "PedidoRadGridView"), 1)
            Busca(Of Button)(Control, "BorrarRadButton").PerformClick()

            ' Line nli 1 is still there and the order has one line, so the deleted line was nli 2.
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 5 AND nli = 1", Ejercicio, "PC5")))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = 5", Ejercicio, "PC5")))
            ' The grid is reloaded after the delete, leaving one row.
            Assert.Equal(1, Busca(Of RadGridView)(Control, "PedidoRadGridView").Rows.Count())
        End Using
    End Sub

    ' The order Serie/Numero without lines; the article (code and a barcode of table codbarras),
    ' its VAT rate and a warehouse of this class. Returns the warehouse's code.
    Private Shared Function Prepara(Serie As String, Numero As Integer) As Integer
        ' Existing lines of this order are deleted, then the VAT type, article and barcode are
        ' deleted and inserted again, so repeated runs start from the same rows.
        Sql("DELETE FROM pedidocompras2 WHERE ejercicio = @p0 AND serie = @p1 AND numero = @p2", Ejercicio, Serie, Numero)
        Sql("DELETE FROM iva WHERE idiva = @p0", TipoIva)
        Sql("INSERT INTO iva (idiva, descripcion) VALUES (@p0, 'IVA 913')", TipoIva)
        Sql("DELETE FROM articulo WHERE idcodigo = @p0", Articulo)
        Sql("INSERT INTO articulo (idcodigo, descripcion, iva, pvptpv, coste, existencias) VALUES (@p0, 'Tornillo de pedido', @p1, 6, 4, 25)", Articulo, TipoIva)
        Sql("DELETE FROM codbarras WHERE idarticulo = @p0", Articulo)
        Sql("INSERT INTO codbarras (idarticulo, ean) VALUES (@p0, @p1)", Articulo, Ean)
        ' ExecuteScalar returns Nothing when no row matches, so the warehouse is inserted only on
        ' the first call and reused after that; its id comes from the database.
        If Sql("SELECT idalmacen FROM almacen WHERE descripcion = 'Almacen 013'") Is Nothing Then
            Sql("INSERT INTO almacen (descripcion) VALUES ('Almacen 013')")
        End If
        Return CInt(Sql("SELECT idalmacen FROM almacen WHERE descripcion = 'Almacen 013'"))
    End Function

    Private Shared Sub Linea(Serie As String, Numero As Integer, Nli As Integer, Cantidad As Double, Precio As Decimal, Almacen As Integer)
        ' @p5 fills both cantidad and canservida, so a seeded line is fully served; idcentro is
        ' always 0.
        Sql("INSERT INTO pedidocompras2 (ejercicio, idcentro, serie, numero, nli, idarticulo, descripcion, cantidad, canservida, precio, iva, idalmacen) VALUES (@p0, 0, @p1, @p2, @p3, @p4, 'Tornillo de pedido', @p5, @p5, @p6, @p7, @p8)",
            Ejercicio, Serie, Numero, Nli, Articulo, Cantidad, Precio, TipoIva, Almacen)
    End Sub

    ' The control on a shown form, pointed at gestion1 and at order Serie/Numero with Almacen as
    ' its warehouse, with its lines loaded (what the host does). Disposing the control closes the
    ' form.
    Private Shared Function Abre(Serie As String, Numero As Integer, Almacen As Integer) As UserControl1
        ' The form owns the control through Controls.Add, and the control's Disposed handler
        ' disposes the form.
        Dim Formulario As New Form()
        Dim Control As New UserControl1()
        Control.CadenaConexion = Gestion
        Control.Ejercicio = Ejercicio
        Control.Serie = Serie
        Control.Numero = Numero
        ' CShort throws an OverflowException if the warehouse id does not fit in a Short.
        Control.Almacen = CShort(Almacen)
        Formulario.Controls.Add(Control)
        AddHandler Control.Disposed, Sub() Formulario.Dispose()
        ' The form is shown before Inicia loads the lines, in the same order the host uses.
        Formulario.Show()
        Control.Inicia()
        Return Control
    End Function

    ' The user enters the article box, types Codigo and leaves it.
    Private Shared Sub Teclea(Control As UserControl1, Codigo As String)
        Dim Caja As Control = Busca(Of Control)(Control, "GTexboxArticulo")
        ' OnEnter is protected, so it is reached by reflection; Invoke dispatches virtually, so an
        ' override in the box's own class and its Enter handlers run as if the box had received
        ' focus.
        GetType(Control).GetMethod("OnEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Caja, New Object() {EventArgs.Empty})
        Caja.Text = Codigo
        Valida(Caja)
    End Sub

    ' Focus leaves Caja: its Validating handlers run.
    Private Shared Sub Valida(Caja As Control)
        ' The Cancel flag that the handlers may set is discarded, so a refused value does not stop
        ' the test.
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Caja, New Object() {New CancelEventArgs()})
    End Sub

    ' A key pressed in Caja, as its KeyPress handlers see it; returns what they left of it.
    Private Shared Function Pulsa(Caja As Control, Tecla As Char) As KeyPressEventArgs
        Dim e As New KeyPressEventArgs(Tecla)
        ' The handlers may change KeyChar or set Handled on this same object, and returning it
        ' lets the caller read both.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Caja, New Object() {e})
        Return e
    End Function

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        ' Each call opens its own connection with no transaction, so every statement is committed
        ' before the next one runs.
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    ' Parameter types are inferred from the .NET values, and the names @p0, @p1
                    ' and so on follow the order of Valores.
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                ' ExecuteScalar returns Nothing for DELETE, INSERT and empty results, and DBNull
                ' for a NULL value.
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        ' Find searches all descendants; if no control has the name, (0) throws, and if the
        ' control is of another type, CType throws.
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A click on a row of a grid, as the user's click reaches the grid.
    Private Shared Sub PulsaFila(Grid As DataGridView, Fila As Integer)
        ' The event args name column 0 and row Fila, so row handlers see a click on the first cell
        ' of that row.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(0, Fila)})
    End Sub
End Class
