Imports System.Reflection
Imports FACTURACSTD
Imports Telerik.WinControls.UI

''' <summary>
''' The jobs of the purchase-invoice control (FACTURACSTD) against gestion1 and contabilidad1 on the SQL
''' Server stand-in: the control sits on a shown form, as its host puts it, and is driven through
''' its buttons and grids. Each test has its own invoice (series and number) and clears it first.
''' </summary>
Public Class FacturaComprasTests
    ''' <summary>
    ''' Connection to the gestion1 database on the local server with Windows authentication. Abre
    ''' points the control at it through CadenaConexion, and the Sql helper uses it to set up rows
    ''' and read back what the control wrote.
    ''' </summary>
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    ''' <summary>
    ''' Ledger database. The control posts bill entries here (asientos, idcc 95), and the bill tests
    ''' count and sum those rows directly.
    ''' </summary>
    Private Const Contabilidad As String = "Data Source=localhost;Initial Catalog=contabilidad1;Integrated Security=True"
    ''' <summary>
    ''' Year used as ejercicio in every insert and query on factura2c, efectospagar and pagos, and
    ''' given to the control in Abre. Rows the control writes for any other year would not be found
    ''' by these queries.
    ''' </summary>
    Private Const Ejercicio As Short = 2031
    ''' <summary>
    ''' Given to the control as Cliente in Abre and used as idproveedor for the supplier, the bills
    ''' and the payments, so all of them belong to the same invoice holder.
    ''' </summary>
    Private Const Proveedor As Integer = 93101
    ''' <summary>
    ''' Stored as the supplier's cuentacontable in Prepara. The bill tests expect the credit (haber)
    ''' of the posting on this account.
    ''' </summary>
    Private Const CuentaProveedor As String = "4000093101"
    Private Const CuentaBanco As String = "5720093101"
    ''' <summary>
    ''' VAT code that NuevaFactura recreates with the description 'IVA 931' and that Linea writes
    ''' into every line, so grids and combos can be checked against known values.
    ''' </summary>
    Private Const TipoIva As Integer = 931

    <Fact>
    Public Sub LasLineasDeLaFacturaSeVen()
        NuevaFactura("FL1", 1)
        Linea("FL1", 1, 1, "ART1", "Tornillos", 10, 2.5, 0)
        ' Second line is 4 × 1 with a 50% discount, so its total is 4 − 2 = 2, the value checked
        ' in cell 12.
        Linea("FL1", 1, 2, "ART2", "Tuercas", 4, 1, 50)

        Using Control As UserControl1 = Abre("FL1", 1)
            Dim Lineas As RadGridView = Busca(Of RadGridView)(Control, "FacturacRadGridView")
            Assert.Equal(2, Lineas.Rows.Count())
            ' Cell 7 of the second row holds the description. Trim allows for padded text coming
            ' back from the database.
            Assert.Equal("Tuercas", CStr(Lineas.Rows(1).Cells(7).Value).Trim())
            ' Cell 11 shows the VAT description from the iva table rather than the code 931.
            Assert.Equal("IVA 931", CStr(Lineas.Rows(1).Cells(11).Value).Trim())
            ' Total = cantidad * precio less the discount.
            Assert.Equal(2.0, CDbl(Lineas.Rows(1).Cells(12).Value))
            ' With lines loaded, the bills tab is enabled.
            ' SiLasLineasNoSePuedenLeerLaFacturaSeMuestraSinLineas expects the opposite when
            ' loading fails.
            Assert.True(Busca(Of Control)(Control, "EfectosRadPageViewPage").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UnaLineaNuevaSeGuardaConElNumeroSiguiente()
        NuevaFactura("FL2", 2)
        Linea("FL2", 2, 1, "ART1", "Tornillos", 10, 2.5, 0)

        Using Control As UserControl1 = Abre("FL2", 2)
            ' Edit fields for a new line: 3 units at 2 each with the test VAT code. Nothing is
            ' clicked in the grid first, so OK adds instead of updating.
            Busca(Of Control)(Control, "GTexboxArticulo").Text = "ART3"
            Busca(Of Control)(Control, "GTexboxDescripcion").Text = "Arandelas"
            Busca(Of Control)(Control, "GTextBoxNumericoCantidadServidad").Text = "3"
            Busca(Of Control)(Control, "GTextBoxNumericoPrecio").Text = "2"
            Busca(Of ComboBox)(Control, "IVARadComboBox").SelectedValue = TipoIva
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            Assert.Equal("Arandelas", CStr(Sql(Gestion, "SELECT descripcion FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 2 AND nli = 2", Ejercicio, "FL2")).Trim())
            Assert.Equal(3.0, CDbl(Sql(Gestion, "SELECT canservida FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 2 AND nli = 2", Ejercicio, "FL2")))
            Assert.Equal(TipoIva, CInt(Sql(Gestion, "SELECT iva FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 2 AND nli = 2", Ejercicio, "FL2")))
            ' Grid is reloaded after saving and shows both lines.
            Assert.Equal(2, Busca(Of RadGridView)(Control, "FacturacRadGridView").Rows.Count())
            ' After saving a new line, Estado is 1, whereas clicking a row (next test) sets it to
            ' 3.
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnaLineaPulsadaSeModificaSinAnadirOtra()
        NuevaFactura("FL3", 3)
        Linea("FL3", 3, 1, "ART1", "Tornillos", 10, 2.5, 0)

        Using Control As UserControl1 = Abre("FL3", 3)
            ' Clicking row 0 copies line nli 1 into the edit fields and switches Estado to 3, the
            ' editing state.
            PulsaFila(Busca(Of RadGridView)(Control, "FacturacRadGridView"), 0)
            Assert.Equal(3S, Control.Estado)
            Assert.Equal("Tornillos", Busca(Of Control)(Control, "GTexboxDescripcion").Text.Trim())
            Assert.Equal(TipoIva, CInt(Busca(Of ComboBox)(Control, "IVARadComboBox").SelectedValue))

            ' Only the price is changed. Description and VAT must survive from what the click
            ' loaded.
            Busca(Of Control)(Control, "GTextBoxNumericoPrecio").Text = "7"
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            ' Still one line, so OK in state 3 updated nli 1 rather than inserting a new one.
            Assert.Equal(1, CInt(Sql(Gestion, "SELECT COUNT(*) FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 3", Ejercicio, "FL3")))
            Assert.Equal(7D, CDec(Sql(Gestion, "SELECT precio FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 3 AND nli = 1", Ejercicio, "FL3")))
            Assert.Equal("Tornillos", CStr(Sql(Gestion, "SELECT descripcion FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 3 AND nli = 1", Ejercicio, "FL3")).Trim())
            Assert.Equal(TipoIva, CInt(Sql(Gestion, "SELECT iva FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 3 AND nli = 1", Ejercicio, "FL3")))
        End Using
    End Sub

    <Fact>
    Public Sub ElArticuloDeLaLineaPulsadaSeBuscaPorCodigoYPorCodigoDeBarras()
        NuevaFactura("FL8", 8)
        ' Article ART931 is removed and recreated with a known bar code so the lookup has exactly
        ' this match.
        Sql(Gestion, "DELETE FROM articulo WHERE idcodigo = @p0", "ART931")
        Sql(Gestion, "INSERT INTO articulo (idcodigo, descripcion, codbarras) VALUES (@p0, 'Tornillos', @p1)", "ART931", "8400000009311")
        Linea("FL8", 8, 1, "8400000009311", "Tornillos", 10, 2.5, 0)
        ' No article row is created here for SINFICHA931.
        Linea("FL8", 8, 2, "SINFICHA931", "Varios", 1, 1, 0)

        Using Control As UserControl1 = Abre("FL8", 8)
            PulsaFila(Busca(Of RadGridView)(Control, "FacturacRadGridView"), 0)
            Assert.True(Control.ExistenciasArticulo)
            PulsaFila(Busca(Of RadGridView)(Control, "FacturacRadGridView"), 1)
            ' Clicking the second row clears the flag, so ExistenciasArticulo is worked out again
            ' on every row click rather than kept from the previous one.
            Assert.False(Control.ExistenciasArticulo)
        End Using
    End Sub

    <Fact>
    Public Sub UnaLineaPulsadaSeBorra()
        NuevaFactura("FL4", 4)
        Linea("FL4", 4, 1, "ART1", "Tornillos", 10, 2.5, 0)
        Linea("FL4", 4, 2, "ART2", "Tuercas", 4, 1, 0)

        Using Control As UserControl1 = Abre("FL4", 4)
            ' Selects the second line (nli 2) so that Borrar deletes it and leaves nli 1.
            PulsaFila(Busca(Of RadGridView)(Control, "FacturacRadGridView"), 1)
            Busca(Of Button)(Control, "BorrarRadButton").PerformClick()

            Assert.Equal(1, CInt(Sql(Gestion, "SELECT COUNT(*) FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 4", Ejercicio, "FL4")))
            Assert.Equal(1, CInt(Sql(Gestion, "SELECT COUNT(*) FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = 4 AND nli = 1", Ejercicio, "FL4")))
            Assert.Equal(1, Busca(Of RadGridView)(Control, "FacturacRadGridView").Rows.Count())
        End Using
    End Sub

    <Fact>
    Public Sub UnEfectoGuardadoSeContabilizaEnDosApuntes()
        Dim Banco As Integer = Prepara("FL5", 5, "EF5", 5)

        Using Control As UserControl1 = Abre("FL5", 5)
            ' Saves the bill with amount 120, replacing the 100 that Prepara stored.
            GuardaEfecto(Control, Banco, "120")

            Assert.Equal(120D, CDec(Sql(Gestion, "SELECT importe FROM efectospagar WHERE ejercicio = @p0 AND serie = @p1 AND numero = 5", Ejercicio, "EF5")))
            ' Posting for a bill is found by idcc 95, the bill's series as serie and its number as
            ' nfactura. One save gives exactly two lines.
            Assert.Equal(2, CInt(Sql(Contabilidad, "SELECT COUNT(*) FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 5", "EF5")))
            ' Supplier account is credited and the bank account debited with the same 120, so the
            ' entry balances.
            Assert.Equal(120D, CDec(Sql(Contabilidad, "SELECT haber FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 5 AND idcuenta = @p1", "EF5", CuentaProveedor)))
            Assert.Equal(120D, CDec(Sql(Contabilidad, "SELECT debe FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 5 AND idcuenta = @p1", "EF5", CuentaBanco)))
        End Using
    End Sub

    <Fact>
    Public Sub GuardarOtraVezElEfectoReemplazaSusApuntes()
        Dim Banco As Integer = Prepara("FL7", 7, "EF7", 7)

        Using Control As UserControl1 = Abre("FL7", 7)
            GuardaEfecto(Control, Banco, "120")
            ' Second save with 80: the earlier two lines are replaced, not added to. The count
            ' stays 2 and the debit total is 80, not 200.
            GuardaEfecto(Control, Banco, "80")

            Assert.Equal(2, CInt(Sql(Contabilidad, "SELECT COUNT(*) FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 7", "EF7")))
            Assert.Equal(80D, CDec(Sql(Contabilidad, "SELECT SUM(debe) FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 7", "EF7")))
        End Using
    End Sub

    <Fact>
    Public Sub LosPagosDeLaFacturaSeVen()
        NuevaFactura("FL6", 6)
        Linea("FL6", 6, 1, "ART1", "Tornillos", 10, 2.5, 0)
        ' Clears payments of series PG6 so only the two inserted below are shown.
        Sql(Gestion, "DELETE FROM pagos WHERE ejercicio = @p0 AND serie = @p1", Ejercicio, "PG6")
        Dim Banco As Integer = NuevoBanco("Banco de pagos 931")
        For Numero As Integer = 1 To 2
            ' Payment n gets amount 50 × n and due date n July 2031. That gives 50 and 100, both
            ' linked to invoice FL6/6 through seriedoc and numerodoc.
            Sql(Gestion, "INSERT INTO pagos (ejercicio, idcentro, serie, numero, idproveedor, idbanco, importe, fvto, concepto, ejerciciodoc, centrodoc, seriedoc, numerodoc) VALUES (@p0, 0, @p1, @p2, @p3, @p4, @p5, @p6, 'Pago', @p0, 0, @p7, 6)",
                Ejercicio, "PG6", Numero, Proveedor, Banco, 50D * Numero, New Date(2031, 7, Numero), "FL6")
        Next

        Using Control As UserControl1 = Abre("FL6", 6)
            ' Payments are loaded by IniciaCobros, not by the Inicia that Abre already ran.
            Control.IniciaCobros()
            Dim Pagos As RadGridView = Busca(Of RadGridView)(Control, "CobrosRadGridView")
            Assert.Equal(2, Pagos.Rows.Count())
            ' Row 1 is the second payment (100) in cell 5. Cell 12 holds the bank name looked up
            ' from bancos.
            Assert.Equal(100D, CDec(Pagos.Rows(1).Cells(5).Value))
            Assert.Equal("Banco de pagos 931", CStr(Pagos.Rows(1).Cells(12).Value).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub SiLasLineasNoSePuedenLeerLaFacturaSeMuestraSinLineas()
        NuevaFactura("FN1", 1)
        Linea("FN1", 1, 1, "ART1", "Tornillos", 10, 2.5, 0)

        Using Control As UserControl1 = Abre("FN1", 1)
            ' The database is no longer reachable when the lines are loaded again.
            Control.CadenaConexion = "Data Source=localhost;Initial Catalog=gestion_no_existe;Integrated Security=True;Connect Timeout=1"
            ' Inicia is run again on the same control. It must not let the connection error
            ' escape, or this test would fail here.
            Control.Inicia()

            ' Previously shown line is gone, the bills tab is disabled and Borrar is hidden, so
            ' nothing can act on the unloaded invoice.
            Assert.Equal(0, Busca(Of RadGridView)(Control, "FacturacRadGridView").Rows.Count())
            Assert.False(Busca(Of Control)(Control, "EfectosRadPageViewPage").Enabled)
            Assert.False(Busca(Of Control)(Control, "BorrarRadButton").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnEfectoSeContabilizaEnSuFechaDeVencimiento()
        Dim Banco As Integer = Prepara("FN2", 2, "EN2", 2)
        ' Current culture is kept so the Finally block can restore it for the other tests running
        ' on this thread.
        Dim Cultura As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        ' A machine culture that reads dates month first.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Try
            ' Control is disposed inside the Try, so the whole save happens under en-US before the
            ' culture is restored.
            Using Control As UserControl1 = Abre("FN2", 2)
                GuardaEfecto(Control, Banco, "120")
            End Using
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = Cultura
        End Try

        ' Both ledger lines fall on the bill's due date, 20 June 2031 (Prepara).
        Assert.Equal(2, CInt(Sql(Contabilidad, "SELECT COUNT(*) FROM asientos WHERE idcc = 95 AND serie = @p0 AND nfactura = 2 AND ejercicio = 2031 AND fecapunte = @p1", "EN2", New Date(2031, 6, 20))))
    End Sub

    ' An invoice FL5-style with one line, a supplier and a bank with ledger accounts, and one bill to
    ' pay of 100 for it; the ledger lines of that bill are cleared. Returns the bank's code.
    Private Shared Function Prepara(Serie As String, Numero As Integer, SerieEfecto As String, NumeroEfecto As Integer) As Integer
        ' One line of 10 × 10 = 100, matching the 100 of the bill inserted below.
        NuevaFactura(Serie, Numero)
        Linea(Serie, Numero, 1, "ART1", "Tornillos", 10, 10, 0)
        ' Supplier is recreated so its ledger account is CuentaProveedor whatever an earlier run
        ' left.
        Sql(Gestion, "DELETE FROM proveedores WHERE idproveedor = @p0", Proveedor)
        Sql(Gestion, "INSERT INTO proveedores (idproveedor, nombrefiscal, cuentacontable) VALUES (@p0, 'Proveedor 931', @p1)", Proveedor, CuentaProveedor)
        Dim Banco As Integer = NuevoBanco("Banco 931")
        ' All bills of this series and year are cleared, so the inserted one is row 0 in the bills
        ' grid.
        Sql(Gestion, "DELETE FROM efectospagar WHERE ejercicio = @p0 AND serie = @p1", Ejercicio, SerieEfecto)
        Sql(Gestion, "INSERT INTO efectospagar (ejercicio, idcentro, serie, numero, idproveedor, idbanco, importe, femision, fvto, nli, ejerciciodoc, centrodoc, seriedoc, numerodoc) VALUES (@p0, 0, @p1, @p2, @p3, @p4, 100, @p5, @p6, 1, @p0, 0, @p7, @p8)",
            Ejercicio, SerieEfecto, NumeroEfecto, Proveedor, Banco, New Date(2031, 6, 1), New Date(2031, 6, 20), Serie, Numero)
        ' Ledger lines of the bill series are cleared so counts start from zero.
        Sql(Contabilidad, "DELETE FROM asientos WHERE idcc = 95 AND serie = @p0", SerieEfecto)
        Return Banco
    End Function

    ' On the bills tab: loads the bills, clicks the first, types the bank and the amount and saves.
    Private Shared Sub GuardaEfecto(Control As UserControl1, Banco As Integer, Importe As String)
        ' Bills grid must be loaded before a row can be clicked. The tab is selected next so its
        ' controls are the ones in use.
        Control.IniciaEfectos()
        Busca(Of TabControl)(Control, "FacturacRadPageView").SelectedTab = Busca(Of TabPage)(Control, "EfectosRadPageViewPage")
        PulsaFila(Busca(Of RadGridView)(Control, "EfectosRadGridView"), 0)
        ' Bank is set through its code as text. The bank's ctacontable is CuentaBanco, the account
        ' expected to be debited.
        Busca(Of GBuscaAlfa.GBuscaAlfa)(Control, "GBuscaAlfaBanco").Codigo = Banco.ToString()
        Busca(Of Control)(Control, "GTextBoxNumericoImporte").Text = Importe
        Busca(Of Button)(Control, "GBotonOkEfecto").PerformClick()
    End Sub

    ' The control on a shown form, pointed at both databases and at invoice Serie/Numero of the
    ' supplier, with its lines loaded (what the host does). Disposing the control closes the form.
    Private Shared Function Abre(Serie As String, Numero As Integer) As UserControl1
        ' Control needs a shown form: Show creates the window handles before Inicia loads data.
        Dim Formulario As New Form()
        Dim Control As New UserControl1()
        Control.CadenaConexion = Gestion
        Control.CadenaConexionContabilidad = Contabilidad
        Control.Ejercicio = Ejercicio
        Control.Serie = Serie
        Control.Numero = Numero
        Control.Cliente = Proveedor
        Formulario.Controls.Add(Control)
        ' Form is tied to the control's lifetime, so the Using blocks in the tests dispose both.
        AddHandler Control.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        ' Inicia runs last, after every property it reads has been set.
        Control.Inicia()
        Return Control
    End Function

    ' Clears invoice Serie/Numero and makes sure the VAT rate of its lines exists.
    Private Shared Sub NuevaFactura(Serie As String, Numero As Integer)
        ' Deletes every line of the invoice, so line numbers start again at 1.
        Sql(Gestion, "DELETE FROM factura2c WHERE ejercicio = @p0 AND serie = @p1 AND numero = @p2", Ejercicio, Serie, Numero)
        ' VAT code is deleted and recreated so its description is always 'IVA 931'.
        Sql(Gestion, "DELETE FROM iva WHERE idiva = @p0", TipoIva)
        Sql(Gestion, "INSERT INTO iva (idiva, descripcion) VALUES (@p0, 'IVA 931')", TipoIva)
    End Sub

    Private Shared Sub Linea(Serie As String, Numero As Integer, Nli As Integer, Articulo As String, Descripcion As String, Cantidad As Double, Precio As Decimal, Dto As Double)
        ' @p6 is used twice, so cantidad and canservida both get Cantidad. The centre is always 0.
        Sql(Gestion, "INSERT INTO factura2c (ejercicio, idcentro, serie, numero, nli, idarticulo, descripcion, cantidad, canservida, precio, dto, iva) VALUES (@p0, 0, @p1, @p2, @p3, @p4, @p5, @p6, @p6, @p7, @p8, @p9)",
            Ejercicio, Serie, Numero, Nli, Articulo, Descripcion, Cantidad, Precio, Dto, TipoIva)
    End Sub

    Private Shared Function NuevoBanco(Nombre As String) As Integer
        ' Bank is deleted and reinserted by name, with no idbanco given. The code the database
        ' assigns is read back by name and returned.
        Sql(Gestion, "DELETE FROM bancos WHERE nombre = @p0", Nombre)
        Sql(Gestion, "INSERT INTO bancos (nombre, ctacontable) VALUES (@p0, @p1)", Nombre, CuentaBanco)
        Return CInt(Sql(Gestion, "SELECT idbanco FROM bancos WHERE nombre = @p0", Nombre))
    End Function

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Cadena As String, Texto As String, ParamArray Valores() As Object) As Object
        ' Each call opens its own connection, so no state is shared between calls. For DELETE and
        ' INSERT, ExecuteScalar returns Nothing and callers ignore it.
        Using Conexion As New SqlConnection(Cadena)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    ' AddWithValue takes the SQL type from the .NET value, such as Date for date
                    ' columns or Short for the year.
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        ' Find searches nested containers too. If no control has the name, indexing (0) throws,
        ' and a control of another type makes CType throw.
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A click on a row of a grid, as the user's click reaches the grid.
    Private Shared Sub PulsaFila(Grid As DataGridView, Fila As Integer)
        ' OnCellClick is protected, so it is called by reflection with column 0 and row Fila. The
        ' grid then raises CellClick as it would for a user's click.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(0, Fila)})
    End Sub
End Class
