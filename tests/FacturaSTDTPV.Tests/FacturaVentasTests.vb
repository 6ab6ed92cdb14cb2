Imports FacturaSTDTPV
Imports Telerik.WinControls.UI

''' <summary>
''' The sales-invoice line control (FacturaSTDTPV) holds only its designer: it opens on a shown form, as its host
''' puts it, and what is put in its DataSets shows through the designer's bindings. No database is read.
''' </summary>
Public Class FacturaVentasTests

    <Fact>
    Public Sub AbreConSusRejillasYSuPanelLigadosASusDataSets()
        Using Formulario As New Form()
            Dim Control As New UserControl1()
            Formulario.Controls.Add(Control)
            Formulario.Show()

            ' The lines grid on the Líneas page shows DSFactura2.
            Dim Lineas As RadGridView = Busca(Of RadGridView)(Control, "FacturaRadGridView")
            Dim Factura As DSFactura2 = CType(Origen(Lineas.MasterTemplate.DataSource), DSFactura2)
            Factura.factura2.Rows.Add(1D, 2032, 1, "FV4", 7D, "FV004-1", "NS-1", "Tornillo", 3.0, 2.5D, 0.0, "10%", 7.5, 0.0, 0, 10, False)
            Assert.Equal(1, Lineas.Rows.Count())
            Assert.Equal("FV004-1", Lineas.Rows(0).Cells(5).Value)

            ' The entry panel shows the line of DSFactura2Registro, its VAT rate and warehouse picked from DSIva and DSAlmacen.
            Dim Iva As ComboBox = Busca(Of ComboBox)(Control, "IVARadComboBox")
            Dim Almacen As ComboBox = Busca(Of ComboBox)(Control, "GComboboxAlmacen")
            CType(Origen(Iva.DataSource), DSIva).Iva.Rows.Add(21, "21%")
            CType(Origen(Iva.DataSource), DSIva).Iva.Rows.Add(10, "10%")
            CType(Origen(Almacen.DataSource), DSAlmacen).almacen.Rows.Add(4, "Central")
            CType(Origen(Almacen.DataSource), DSAlmacen).almacen.Rows.Add(5, "Tienda")
            Dim Articulo As Control = Busca(Of Control)(Control, "GTexboxArticulo")
            Dim Registro As DSFactura2Registro = CType(Origen(Articulo.DataBindings("Text").DataSource), DSFactura2Registro)
            Registro.factura2.Rows.Add("FV004-1", "NS-1", "Tornillo", "L1", 5, 10, 3.0, 2.5D, 0.0)
            Assert.Equal("GPanel1", Articulo.Parent.Name)
            Assert.Equal("FV004-1", Articulo.Text)
            Assert.Equal("L1", Busca(Of Control)(Control, "loteRadTextBox").Text)
            Assert.Equal("NS-1", Busca(Of Control)(Control, "GComboboxNSerie").Text)
            Assert.Equal("10%", Iva.Text)
            Assert.Equal("Tienda", Almacen.Text)

            ' The hidden article grids show DSArticuloCodigo and DSArticuloEAN.
            For Each Nombre In {"ArticuloCodigoDataGridView", "ArticuloEANDataGridView"}
                Dim Rejilla As DataGridView = Busca(Of DataGridView)(Control, Nombre)
                Dim Tabla As DataTable = CType(Origen(Rejilla.DataSource), DataSet).Tables("articulo")
                Dim Fila As DataRow = Tabla.NewRow()
                Fila("idcodigo") = "FV004-1"
                Tabla.Rows.Add(Fila)
                Assert.Equal("FV004-1", Rejilla.Rows(0).Cells(0).Value)
            Next
        End Using
    End Sub

    ' The DataSet behind one of the designer's BindingSources.
    Private Shared Function Origen(Fuente As Object) As Object
        Return CType(Fuente, BindingSource).DataSource
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function
End Class
