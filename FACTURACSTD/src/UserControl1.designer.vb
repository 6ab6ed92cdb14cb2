Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn2 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn7 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn8 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn9 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn10 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn11 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn12 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Dim GridViewDecimalColumn13 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn14 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn15 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn16 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDateTimeColumn1 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewDateTimeColumn2 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn17 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn18 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn19 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn20 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn21 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn22 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDateTimeColumn3 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewDecimalColumn23 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn24 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn2 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn3 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn4 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewDecimalColumn25 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn26 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn27 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn28 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn29 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn30 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn31 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn32 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn33 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDateTimeColumn4 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewDecimalColumn34 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn35 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewCheckBoxColumn5 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewDecimalColumn36 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn18 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn19 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn37 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn38 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn20 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn39 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Me.FacturacRadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.LineasRadPageViewPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.FacturacRadGridView = New Telerik.WinControls.UI.RadGridView()
        Me.Factura2cBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSFactura2c = New FACTURACSTD.DSFactura2c()
        Me.GPanel1 = New TelvoVia.GPanel()
        Me.GBotonOk = New Telerik.WinControls.UI.RadButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoDto = New Telerik.WinControls.UI.RadTextBox()
        Me.Factura2cBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSFactura2cRegistro = New FACTURACSTD.DSFactura2cRegistro()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoPrecio = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoCantidadServidad = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.IVARadComboBox = New System.Windows.Forms.ComboBox()
        Me.DSIva = New FACTURACSTD.DSIva()
        Me.DSAlmacen = New FACTURACSTD.DSAlmacen()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GTexboxLote = New Telerik.WinControls.UI.RadTextBox()
        Me.DSEnvases = New FACTURACSTD.DSEnvases()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GTexboxDescripcion = New Telerik.WinControls.UI.RadTextBox()
        Me.GTexboxArticulo = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GBotonArticulo = New Telerik.WinControls.UI.RadButton()
        Me.EfectosRadPageViewPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.EfectosRadGridView = New Telerik.WinControls.UI.RadGridView()
        Me.EfectospagarBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSEfectosPagar = New FACTURACSTD.DSEfectosPagar()
        Me.GPanel2 = New TelvoVia.GPanel()
        Me.GBuscaAlfaFormaPago = New GBuscaAlfa.GBuscaAlfa()
        Me.EfectospagarBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSEfectosPagarRegistro = New FACTURACSTD.DSEfectosPagarRegistro()
        Me.GBuscaAlfaBanco = New GBuscaAlfa.GBuscaAlfa()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GBotonOkEfecto = New Telerik.WinControls.UI.RadButton()
        Me.DateTimePickerFVto = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerFEmision = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoImporte = New Telerik.WinControls.UI.RadTextBox()
        Me.CobrosRadPageViewPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.CobrosRadGridView = New Telerik.WinControls.UI.RadGridView()
        Me.PagosBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPagosDocumentos = New FACTURACSTD.DSPagosDocumentos()
        Me.BorrarRadButton = New Telerik.WinControls.UI.RadButton()
        Me.ImporteEfectosLabel = New System.Windows.Forms.Label()
        Me.ImporteEfectosRadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.AlmacenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlmacenTableAdapter = New FACTURACSTD.DSAlmacenTableAdapters.almacenTableAdapter()
        Me.IvaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IvaTableAdapter = New FACTURACSTD.DSIvaTableAdapters.IvaTableAdapter()
        Me.EnvasesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.EnvasesTableAdapter = New FACTURACSTD.DSEnvasesTableAdapters.envasesTableAdapter()
        Me.Factura2cTableAdapter = New FACTURACSTD.DSFactura2cTableAdapters.factura2cTableAdapter()
        Me.Factura2cTableAdapter1 = New FACTURACSTD.DSFactura2cRegistroTableAdapters.factura2cTableAdapter()
        Me.PagosTableAdapter = New FACTURACSTD.DSPagosDocumentosTableAdapters.pagosTableAdapter()
        Me.EfectospagarTableAdapter = New FACTURACSTD.DSEfectosPagarTableAdapters.efectospagarTableAdapter()
        Me.EfectospagarTableAdapter1 = New FACTURACSTD.DSEfectosPagarRegistroTableAdapters.efectospagarTableAdapter()
        Me.RadContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.NuevoRadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.EliminarRadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.EnviarARadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.IrARadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.UltimasVentasRadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DSArticuloCodigo = New FACTURACSTD.DSArticuloCodigo()
        Me.ArticuloBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ArticuloTableAdapter = New FACTURACSTD.DSArticuloCodigoTableAdapters.articuloTableAdapter()
        Me.ArticuloCodigoDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn13 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn14 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn15 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn16 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn17 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn18 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn19 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn20 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn21 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn22 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn80 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn82 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn83 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn84 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn85 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn86 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn87 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn88 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn92 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn93 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn23 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn97 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn98 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn99 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn100 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn102 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn103 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn104 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DSArticuloEAN = New FACTURACSTD.DSArticuloEAN()
        Me.ArticuloBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ArticuloTableAdapter1 = New FACTURACSTD.DSArticuloEANTableAdapters.articuloTableAdapter()
        Me.ArticuloEANDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn105 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn106 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn107 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn108 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn109 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn112 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn113 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn115 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn116 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn117 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn118 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn119 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn120 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn121 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn24 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn122 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn123 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn124 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn125 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn126 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn127 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn128 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn129 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn130 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn131 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn132 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn133 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn134 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn135 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn136 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn137 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn138 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn139 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn25 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn26 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn27 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn28 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn29 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn30 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn31 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn32 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn33 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn34 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn35 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn36 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn140 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn141 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn142 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn143 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn144 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn145 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn146 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn147 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn148 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn149 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn150 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn151 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn152 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn153 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn154 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn155 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn156 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn157 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn158 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn159 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn160 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn161 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn162 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn163 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn37 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn164 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn165 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn38 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn39 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn166 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn167 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn168 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn40 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn41 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn42 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn169 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn43 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn170 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn171 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn172 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn173 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn174 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn44 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn175 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn176 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn177 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn178 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn179 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn180 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn181 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn45 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn182 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn183 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn184 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn185 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn186 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn187 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn188 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn189 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn190 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn191 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn192 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn193 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn194 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn195 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn196 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn197 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn198 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn46 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn199 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn200 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn201 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn202 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn203 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn204 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn205 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn206 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn207 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn208 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.FacturacRadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FacturacRadPageView.SuspendLayout()
        Me.LineasRadPageViewPage.SuspendLayout()
        CType(Me.FacturacRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FacturacRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factura2cBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSFactura2c, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPanel1.SuspendLayout()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factura2cBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSFactura2cRegistro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxLote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSEnvases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EfectosRadPageViewPage.SuspendLayout()
        CType(Me.EfectosRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EfectosRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EfectospagarBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSEfectosPagar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPanel2.SuspendLayout()
        CType(Me.EfectospagarBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSEfectosPagarRegistro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonOkEfecto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoImporte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CobrosRadPageViewPage.SuspendLayout()
        CType(Me.CobrosRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CobrosRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagosBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPagosDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImporteEfectosRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnvasesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloCodigoDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloEANDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FacturacRadPageView
        '
        Me.FacturacRadPageView.Controls.Add(Me.LineasRadPageViewPage)
        Me.FacturacRadPageView.Controls.Add(Me.EfectosRadPageViewPage)
        Me.FacturacRadPageView.Controls.Add(Me.CobrosRadPageViewPage)
        Me.FacturacRadPageView.Location = New System.Drawing.Point(0, 0)
        Me.FacturacRadPageView.Name = "FacturacRadPageView"
        Me.FacturacRadPageView.SelectedPage = Me.LineasRadPageViewPage
        Me.FacturacRadPageView.Size = New System.Drawing.Size(907, 296)
        Me.FacturacRadPageView.TabIndex = 0
        Me.FacturacRadPageView.Text = "RadPageView1"
        CType(Me.FacturacRadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'LineasRadPageViewPage
        '
        Me.LineasRadPageViewPage.Controls.Add(Me.FacturacRadGridView)
        Me.LineasRadPageViewPage.Controls.Add(Me.GPanel1)
        Me.LineasRadPageViewPage.Location = New System.Drawing.Point(10, 37)
        Me.LineasRadPageViewPage.Name = "LineasRadPageViewPage"
        Me.LineasRadPageViewPage.Size = New System.Drawing.Size(886, 248)
        Me.LineasRadPageViewPage.Text = "Líneas"
        Me.LineasRadPageViewPage.ToolTipText = "Líneas de Factura"
        '
        'FacturacRadGridView
        '
        Me.FacturacRadGridView.BackColor = System.Drawing.SystemColors.Control
        Me.FacturacRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.FacturacRadGridView.EnableHotTracking = False
        Me.FacturacRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FacturacRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FacturacRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FacturacRadGridView.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.FacturacRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.FacturacRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn1.EnableExpressionEditor = False
        GridViewDecimalColumn1.FieldName = "nli"
        GridViewDecimalColumn1.FormatString = ""
        GridViewDecimalColumn1.HeaderText = "nli"
        GridViewDecimalColumn1.IsAutoGenerated = True
        GridViewDecimalColumn1.IsVisible = False
        GridViewDecimalColumn1.Name = "nli"
        GridViewDecimalColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn2.DataType = GetType(Integer)
        GridViewDecimalColumn2.EnableExpressionEditor = False
        GridViewDecimalColumn2.FieldName = "ejercicio"
        GridViewDecimalColumn2.FormatString = ""
        GridViewDecimalColumn2.HeaderText = "ejercicio"
        GridViewDecimalColumn2.IsAutoGenerated = True
        GridViewDecimalColumn2.IsVisible = False
        GridViewDecimalColumn2.Name = "ejercicio"
        GridViewDecimalColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn3.DataType = GetType(Integer)
        GridViewDecimalColumn3.EnableExpressionEditor = False
        GridViewDecimalColumn3.FieldName = "idcentro"
        GridViewDecimalColumn3.FormatString = ""
        GridViewDecimalColumn3.HeaderText = "idcentro"
        GridViewDecimalColumn3.IsAutoGenerated = True
        GridViewDecimalColumn3.IsVisible = False
        GridViewDecimalColumn3.Name = "idcentro"
        GridViewDecimalColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn1.EnableExpressionEditor = False
        GridViewTextBoxColumn1.FieldName = "serie"
        GridViewTextBoxColumn1.FormatString = ""
        GridViewTextBoxColumn1.HeaderText = "serie"
        GridViewTextBoxColumn1.IsAutoGenerated = True
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "serie"
        GridViewDecimalColumn4.EnableExpressionEditor = False
        GridViewDecimalColumn4.FieldName = "numero"
        GridViewDecimalColumn4.FormatString = ""
        GridViewDecimalColumn4.HeaderText = "numero"
        GridViewDecimalColumn4.IsAutoGenerated = True
        GridViewDecimalColumn4.IsVisible = False
        GridViewDecimalColumn4.Name = "numero"
        GridViewDecimalColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn2.EnableExpressionEditor = False
        GridViewTextBoxColumn2.FieldName = "idarticulo"
        GridViewTextBoxColumn2.FormatString = ""
        GridViewTextBoxColumn2.HeaderText = "Artículo"
        GridViewTextBoxColumn2.IsAutoGenerated = True
        GridViewTextBoxColumn2.Name = "idarticulo"
        GridViewTextBoxColumn2.ReadOnly = True
        GridViewTextBoxColumn2.Width = 90
        GridViewTextBoxColumn3.EnableExpressionEditor = False
        GridViewTextBoxColumn3.FieldName = "nserie"
        GridViewTextBoxColumn3.HeaderText = "Número Serie"
        GridViewTextBoxColumn3.IsAutoGenerated = True
        GridViewTextBoxColumn3.Name = "nserie"
        GridViewTextBoxColumn3.ReadOnly = True
        GridViewTextBoxColumn3.Width = 80
        GridViewTextBoxColumn4.EnableExpressionEditor = False
        GridViewTextBoxColumn4.FieldName = "descripcion"
        GridViewTextBoxColumn4.FormatString = ""
        GridViewTextBoxColumn4.HeaderText = "Descripción"
        GridViewTextBoxColumn4.IsAutoGenerated = True
        GridViewTextBoxColumn4.Name = "descripcion"
        GridViewTextBoxColumn4.ReadOnly = True
        GridViewTextBoxColumn4.Width = 370
        GridViewDecimalColumn5.DataType = GetType(Double)
        GridViewDecimalColumn5.EnableExpressionEditor = False
        GridViewDecimalColumn5.FieldName = "canservida"
        GridViewDecimalColumn5.FormatString = "{0:N2} "
        GridViewDecimalColumn5.HeaderText = "Cantidad"
        GridViewDecimalColumn5.IsAutoGenerated = True
        GridViewDecimalColumn5.Name = "canservida"
        GridViewDecimalColumn5.ReadOnly = True
        GridViewDecimalColumn5.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn5.Width = 70
        GridViewDecimalColumn6.EnableExpressionEditor = False
        GridViewDecimalColumn6.FieldName = "precio"
        GridViewDecimalColumn6.FormatString = "{0:C4} "
        GridViewDecimalColumn6.HeaderText = "Precio"
        GridViewDecimalColumn6.IsAutoGenerated = True
        GridViewDecimalColumn6.Name = "precio"
        GridViewDecimalColumn6.ReadOnly = True
        GridViewDecimalColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn6.Width = 80
        GridViewDecimalColumn7.DataType = GetType(Double)
        GridViewDecimalColumn7.EnableExpressionEditor = False
        GridViewDecimalColumn7.FieldName = "dto"
        GridViewDecimalColumn7.FormatString = ""
        GridViewDecimalColumn7.HeaderText = "Dto"
        GridViewDecimalColumn7.IsAutoGenerated = True
        GridViewDecimalColumn7.Name = "dto"
        GridViewDecimalColumn7.ReadOnly = True
        GridViewDecimalColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn7.Width = 40
        GridViewTextBoxColumn5.FieldName = "DesIva"
        GridViewTextBoxColumn5.HeaderText = "Iva"
        GridViewTextBoxColumn5.Name = "DesIva"
        GridViewTextBoxColumn5.ReadOnly = True
        GridViewTextBoxColumn5.Width = 60
        GridViewDecimalColumn8.DataType = GetType(Double)
        GridViewDecimalColumn8.EnableExpressionEditor = False
        GridViewDecimalColumn8.FieldName = "Total"
        GridViewDecimalColumn8.FormatString = "{0:C2} "
        GridViewDecimalColumn8.HeaderText = "Total"
        GridViewDecimalColumn8.IsAutoGenerated = True
        GridViewDecimalColumn8.Name = "Total"
        GridViewDecimalColumn8.ReadOnly = True
        GridViewDecimalColumn8.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn8.Width = 90
        GridViewDecimalColumn9.DataType = GetType(Double)
        GridViewDecimalColumn9.EnableExpressionEditor = False
        GridViewDecimalColumn9.FieldName = "peso"
        GridViewDecimalColumn9.HeaderText = "peso"
        GridViewDecimalColumn9.IsAutoGenerated = True
        GridViewDecimalColumn9.IsVisible = False
        GridViewDecimalColumn9.Name = "peso"
        GridViewDecimalColumn9.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn10.DataType = GetType(Integer)
        GridViewDecimalColumn10.EnableExpressionEditor = False
        GridViewDecimalColumn10.FieldName = "cajas"
        GridViewDecimalColumn10.FormatString = ""
        GridViewDecimalColumn10.HeaderText = "cajas"
        GridViewDecimalColumn10.IsAutoGenerated = True
        GridViewDecimalColumn10.IsVisible = False
        GridViewDecimalColumn10.Name = "cajas"
        GridViewDecimalColumn10.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn11.DataType = GetType(Integer)
        GridViewDecimalColumn11.EnableExpressionEditor = False
        GridViewDecimalColumn11.FieldName = "iva"
        GridViewDecimalColumn11.FormatString = ""
        GridViewDecimalColumn11.HeaderText = "iva"
        GridViewDecimalColumn11.IsAutoGenerated = True
        GridViewDecimalColumn11.IsVisible = False
        GridViewDecimalColumn11.Name = "iva"
        GridViewDecimalColumn11.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn12.DataType = GetType(Double)
        GridViewDecimalColumn12.EnableExpressionEditor = False
        GridViewDecimalColumn12.FieldName = "cantidad"
        GridViewDecimalColumn12.FormatString = ""
        GridViewDecimalColumn12.HeaderText = "cantidad"
        GridViewDecimalColumn12.IsAutoGenerated = True
        GridViewDecimalColumn12.IsVisible = False
        GridViewDecimalColumn12.Name = "cantidad"
        GridViewDecimalColumn12.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewCheckBoxColumn1.FieldName = "controlnserie"
        GridViewCheckBoxColumn1.FormatString = ""
        GridViewCheckBoxColumn1.HeaderText = "controlnserie"
        GridViewCheckBoxColumn1.IsVisible = False
        GridViewCheckBoxColumn1.Name = "controlnserie"
        Me.FacturacRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn1, GridViewDecimalColumn2, GridViewDecimalColumn3, GridViewTextBoxColumn1, GridViewDecimalColumn4, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewDecimalColumn5, GridViewDecimalColumn6, GridViewDecimalColumn7, GridViewTextBoxColumn5, GridViewDecimalColumn8, GridViewDecimalColumn9, GridViewDecimalColumn10, GridViewDecimalColumn11, GridViewDecimalColumn12, GridViewCheckBoxColumn1})
        Me.FacturacRadGridView.MasterTemplate.DataSource = Me.Factura2cBindingSource
        Me.FacturacRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.FacturacRadGridView.MasterTemplate.EnableFiltering = True
        Me.FacturacRadGridView.MasterTemplate.EnableGrouping = False
        Me.FacturacRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.FacturacRadGridView.Name = "FacturacRadGridView"
        Me.FacturacRadGridView.ReadOnly = True
        Me.FacturacRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FacturacRadGridView.ShowGroupPanel = False
        Me.FacturacRadGridView.Size = New System.Drawing.Size(893, 183)
        Me.FacturacRadGridView.TabIndex = 0
        Me.FacturacRadGridView.Text = "RadGridView1"
        '
        'Factura2cBindingSource
        '
        Me.Factura2cBindingSource.DataMember = "factura2c"
        Me.Factura2cBindingSource.DataSource = Me.DSFactura2c
        '
        'DSFactura2c
        '
        Me.DSFactura2c.DataSetName = "DSFactura2c"
        Me.DSFactura2c.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GPanel1
        '
        Me.GPanel1.AutoScroll = True
        Me.GPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GPanel1.Border = True
        Me.GPanel1.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.GPanel1.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.GPanel1.Controls.Add(Me.GBotonOk)
        Me.GPanel1.Controls.Add(Me.Label12)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoDto)
        Me.GPanel1.Controls.Add(Me.Label11)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoPrecio)
        Me.GPanel1.Controls.Add(Me.Label10)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoCantidadServidad)
        Me.GPanel1.Controls.Add(Me.Label7)
        Me.GPanel1.Controls.Add(Me.IVARadComboBox)
        Me.GPanel1.Controls.Add(Me.Label5)
        Me.GPanel1.Controls.Add(Me.GTexboxLote)
        Me.GPanel1.Controls.Add(Me.Label3)
        Me.GPanel1.Controls.Add(Me.GTexboxDescripcion)
        Me.GPanel1.Controls.Add(Me.GTexboxArticulo)
        Me.GPanel1.Controls.Add(Me.Label1)
        Me.GPanel1.Controls.Add(Me.GBotonArticulo)
        Me.GPanel1.CornerRadius = 20
        Me.GPanel1.Corners = CType((((TelvoVia.Corner.TopLeft Or TelvoVia.Corner.TopRight) _
            Or TelvoVia.Corner.BottomLeft) _
            Or TelvoVia.Corner.BottomRight), TelvoVia.Corner)
        Me.GPanel1.Gradient = True
        Me.GPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GPanel1.GradientOffset = 1.0!
        Me.GPanel1.GradientSize = New System.Drawing.Size(0, 0)
        Me.GPanel1.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.GPanel1.Grayscale = False
        Me.GPanel1.Image = Nothing
        Me.GPanel1.ImageAlpha = 75
        Me.GPanel1.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.GPanel1.ImagePosition = TelvoVia.ImagePosition.BottomRight
        Me.GPanel1.ImageSize = New System.Drawing.Size(48, 48)
        Me.GPanel1.Location = New System.Drawing.Point(0, 189)
        Me.GPanel1.Name = "GPanel1"
        Me.GPanel1.Rounded = True
        Me.GPanel1.Size = New System.Drawing.Size(889, 60)
        Me.GPanel1.TabIndex = 0
        '
        'GBotonOk
        '
        Me.GBotonOk.AutoSize = True
        Me.GBotonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOk.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonOk.Image = CType(resources.GetObject("GBotonOk.Image"), System.Drawing.Image)
        Me.GBotonOk.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOk.Location = New System.Drawing.Point(845, 16)
        Me.GBotonOk.Name = "GBotonOk"
        Me.GBotonOk.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOk.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(811, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Dto."
        '
        'GTextBoxNumericoDto
        '
        Me.GTextBoxNumericoDto.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "dto", True))
        Me.GTextBoxNumericoDto.Location = New System.Drawing.Point(805, 28)
        Me.GTextBoxNumericoDto.MaxLength = 5
        Me.GTextBoxNumericoDto.Name = "GTextBoxNumericoDto"
        Me.GTextBoxNumericoDto.NullText = "Dto."
        Me.GTextBoxNumericoDto.Size = New System.Drawing.Size(35, 20)
        Me.GTextBoxNumericoDto.TabIndex = 5
        Me.GTextBoxNumericoDto.TabStop = False
        Me.GTextBoxNumericoDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Factura2cBindingSource1
        '
        Me.Factura2cBindingSource1.DataMember = "factura2c"
        Me.Factura2cBindingSource1.DataSource = Me.DSFactura2cRegistro
        '
        'DSFactura2cRegistro
        '
        Me.DSFactura2cRegistro.DataSetName = "DSFactura2cRegistro"
        Me.DSFactura2cRegistro.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(740, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Precio"
        '
        'GTextBoxNumericoPrecio
        '
        Me.GTextBoxNumericoPrecio.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "precio", True))
        Me.GTextBoxNumericoPrecio.Location = New System.Drawing.Point(724, 28)
        Me.GTextBoxNumericoPrecio.MaxLength = 15
        Me.GTextBoxNumericoPrecio.Name = "GTextBoxNumericoPrecio"
        Me.GTextBoxNumericoPrecio.NullText = "Precio"
        Me.GTextBoxNumericoPrecio.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoPrecio.TabIndex = 4
        Me.GTextBoxNumericoPrecio.TabStop = False
        Me.GTextBoxNumericoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(654, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Cantidad"
        '
        'GTextBoxNumericoCantidadServidad
        '
        Me.GTextBoxNumericoCantidadServidad.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "canservida", True))
        Me.GTextBoxNumericoCantidadServidad.Location = New System.Drawing.Point(643, 28)
        Me.GTextBoxNumericoCantidadServidad.MaxLength = 15
        Me.GTextBoxNumericoCantidadServidad.Name = "GTextBoxNumericoCantidadServidad"
        Me.GTextBoxNumericoCantidadServidad.NullText = "Cantidad"
        Me.GTextBoxNumericoCantidadServidad.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoCantidadServidad.TabIndex = 3
        Me.GTextBoxNumericoCantidadServidad.TabStop = False
        Me.GTextBoxNumericoCantidadServidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(573, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "I.V.A."
        '
        'IVARadComboBox
        '
        Me.IVARadComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Factura2cBindingSource1, "iva", True))
        ' The rates come through IvaBindingSource (table Iva of DSIva): Mono's ComboBox does not resolve
        ' "Iva.descripcion" on the DataSet itself and returned the DataSet's view as SelectedValue.
        Me.IVARadComboBox.DataSource = Me.IvaBindingSource
        Me.IVARadComboBox.DisplayMember = "descripcion"
        Me.IVARadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IVARadComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.IVARadComboBox.FormattingEnabled = True
        Me.IVARadComboBox.Location = New System.Drawing.Point(559, 28)
        Me.IVARadComboBox.Name = "IVARadComboBox"
        Me.IVARadComboBox.Size = New System.Drawing.Size(81, 21)
        Me.IVARadComboBox.TabIndex = 31
        Me.IVARadComboBox.ValueMember = "idiva"
        '
        'DSIva
        '
        Me.DSIva.DataSetName = "DSIva"
        Me.DSIva.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DSAlmacen
        '
        Me.DSAlmacen.DataSetName = "DSAlmacen"
        Me.DSAlmacen.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(495, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Lote"
        '
        'GTexboxLote
        '
        Me.GTexboxLote.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "idarticulo2", True))
        Me.GTexboxLote.Location = New System.Drawing.Point(472, 28)
        Me.GTexboxLote.MaxLength = 50
        Me.GTexboxLote.Name = "GTexboxLote"
        Me.GTexboxLote.NullText = "Lote"
        Me.GTexboxLote.Size = New System.Drawing.Size(82, 20)
        Me.GTexboxLote.TabIndex = 16
        Me.GTexboxLote.TabStop = False
        Me.GTexboxLote.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DSEnvases
        '
        Me.DSEnvases.DataSetName = "DSEnvases"
        Me.DSEnvases.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(266, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Descripción"
        '
        'GTexboxDescripcion
        '
        Me.GTexboxDescripcion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "descripcion", True))
        Me.GTexboxDescripcion.Location = New System.Drawing.Point(156, 28)
        Me.GTexboxDescripcion.Name = "GTexboxDescripcion"
        Me.GTexboxDescripcion.NullText = "Descripción"
        Me.GTexboxDescripcion.Size = New System.Drawing.Size(310, 20)
        Me.GTexboxDescripcion.TabIndex = 1
        Me.GTexboxDescripcion.TabStop = False
        '
        'GTexboxArticulo
        '
        Me.GTexboxArticulo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2cBindingSource1, "idarticulo", True))
        Me.GTexboxArticulo.Location = New System.Drawing.Point(50, 28)
        Me.GTexboxArticulo.MaxLength = 50
        Me.GTexboxArticulo.Name = "GTexboxArticulo"
        Me.GTexboxArticulo.NullText = "Artículo"
        Me.GTexboxArticulo.Size = New System.Drawing.Size(100, 20)
        Me.GTexboxArticulo.TabIndex = 0
        Me.GTexboxArticulo.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Artículo"
        '
        'GBotonArticulo
        '
        Me.GBotonArticulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonArticulo.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonArticulo.Image = CType(resources.GetObject("GBotonArticulo.Image"), System.Drawing.Image)
        Me.GBotonArticulo.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonArticulo.Location = New System.Drawing.Point(8, 24)
        Me.GBotonArticulo.Name = "GBotonArticulo"
        Me.GBotonArticulo.Size = New System.Drawing.Size(36, 24)
        Me.GBotonArticulo.TabIndex = 23
        '
        'EfectosRadPageViewPage
        '
        Me.EfectosRadPageViewPage.Controls.Add(Me.EfectosRadGridView)
        Me.EfectosRadPageViewPage.Controls.Add(Me.GPanel2)
        Me.EfectosRadPageViewPage.Location = New System.Drawing.Point(10, 37)
        Me.EfectosRadPageViewPage.Name = "EfectosRadPageViewPage"
        Me.EfectosRadPageViewPage.Size = New System.Drawing.Size(886, 252)
        Me.EfectosRadPageViewPage.Text = "Efectos"
        Me.EfectosRadPageViewPage.ToolTipText = "Efectos"
        '
        'EfectosRadGridView
        '
        Me.EfectosRadGridView.BackColor = System.Drawing.Color.FromArgb(233, 240, 249)
        Me.EfectosRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.EfectosRadGridView.EnableHotTracking = False
        Me.EfectosRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.EfectosRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EfectosRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.EfectosRadGridView.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.EfectosRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.EfectosRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn13.DataType = GetType(Integer)
        GridViewDecimalColumn13.EnableExpressionEditor = False
        GridViewDecimalColumn13.FieldName = "ejercicio"
        GridViewDecimalColumn13.FormatString = ""
        GridViewDecimalColumn13.HeaderText = "ejercicio"
        GridViewDecimalColumn13.IsAutoGenerated = True
        GridViewDecimalColumn13.IsVisible = False
        GridViewDecimalColumn13.Name = "ejercicio"
        GridViewDecimalColumn13.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn14.DataType = GetType(Integer)
        GridViewDecimalColumn14.EnableExpressionEditor = False
        GridViewDecimalColumn14.FieldName = "idcentro"
        GridViewDecimalColumn14.FormatString = ""
        GridViewDecimalColumn14.HeaderText = "idcentro"
        GridViewDecimalColumn14.IsAutoGenerated = True
        GridViewDecimalColumn14.IsVisible = False
        GridViewDecimalColumn14.Name = "idcentro"
        GridViewDecimalColumn14.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn6.EnableExpressionEditor = False
        GridViewTextBoxColumn6.FieldName = "serie"
        GridViewTextBoxColumn6.FormatString = ""
        GridViewTextBoxColumn6.HeaderText = "serie"
        GridViewTextBoxColumn6.IsAutoGenerated = True
        GridViewTextBoxColumn6.IsVisible = False
        GridViewTextBoxColumn6.Name = "serie"
        GridViewDecimalColumn15.EnableExpressionEditor = False
        GridViewDecimalColumn15.FieldName = "numero"
        GridViewDecimalColumn15.FormatString = ""
        GridViewDecimalColumn15.HeaderText = "numero"
        GridViewDecimalColumn15.IsAutoGenerated = True
        GridViewDecimalColumn15.IsVisible = False
        GridViewDecimalColumn15.Name = "numero"
        GridViewDecimalColumn15.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn16.EnableExpressionEditor = False
        GridViewDecimalColumn16.FieldName = "importe"
        GridViewDecimalColumn16.FormatString = "{0:C2} "
        GridViewDecimalColumn16.HeaderText = "Importe"
        GridViewDecimalColumn16.IsAutoGenerated = True
        GridViewDecimalColumn16.Name = "importe"
        GridViewDecimalColumn16.ReadOnly = True
        GridViewDecimalColumn16.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn16.Width = 90
        GridViewTextBoxColumn7.FormatString = ""
        GridViewTextBoxColumn7.HeaderText = "Estado"
        GridViewTextBoxColumn7.Name = "column1"
        GridViewTextBoxColumn7.ReadOnly = True
        GridViewDateTimeColumn1.EnableExpressionEditor = False
        GridViewDateTimeColumn1.FieldName = "femision"
        GridViewDateTimeColumn1.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        GridViewDateTimeColumn1.FormatString = "{0:dd/MM/yyyy}"
        GridViewDateTimeColumn1.HeaderText = "F.Emisión"
        GridViewDateTimeColumn1.IsAutoGenerated = True
        GridViewDateTimeColumn1.Name = "femision"
        GridViewDateTimeColumn1.ReadOnly = True
        GridViewDateTimeColumn1.Width = 80
        GridViewDateTimeColumn2.EnableExpressionEditor = False
        GridViewDateTimeColumn2.FieldName = "fvto"
        GridViewDateTimeColumn2.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        GridViewDateTimeColumn2.FormatString = "{0:dd/MM/yyyy}"
        GridViewDateTimeColumn2.HeaderText = "F.Vto"
        GridViewDateTimeColumn2.IsAutoGenerated = True
        GridViewDateTimeColumn2.Name = "fvto"
        GridViewDateTimeColumn2.ReadOnly = True
        GridViewDateTimeColumn2.Width = 80
        GridViewTextBoxColumn8.EnableExpressionEditor = False
        GridViewTextBoxColumn8.FieldName = "DesBanco"
        GridViewTextBoxColumn8.FormatString = ""
        GridViewTextBoxColumn8.HeaderText = "Banco"
        GridViewTextBoxColumn8.IsAutoGenerated = True
        GridViewTextBoxColumn8.Name = "DesBanco"
        GridViewTextBoxColumn8.ReadOnly = True
        GridViewTextBoxColumn8.Width = 250
        GridViewTextBoxColumn9.EnableExpressionEditor = False
        GridViewTextBoxColumn9.FieldName = "DesFP"
        GridViewTextBoxColumn9.FormatString = ""
        GridViewTextBoxColumn9.HeaderText = "Forma de Cobro"
        GridViewTextBoxColumn9.IsAutoGenerated = True
        GridViewTextBoxColumn9.Name = "DesFP"
        GridViewTextBoxColumn9.ReadOnly = True
        GridViewTextBoxColumn9.Width = 325
        GridViewDecimalColumn17.EnableExpressionEditor = False
        GridViewDecimalColumn17.FieldName = "idproveedor"
        GridViewDecimalColumn17.FormatString = ""
        GridViewDecimalColumn17.HeaderText = "idproveedor"
        GridViewDecimalColumn17.IsAutoGenerated = True
        GridViewDecimalColumn17.IsVisible = False
        GridViewDecimalColumn17.Name = "idproveedor"
        GridViewDecimalColumn17.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn18.DataType = GetType(Integer)
        GridViewDecimalColumn18.EnableExpressionEditor = False
        GridViewDecimalColumn18.FieldName = "idbanco"
        GridViewDecimalColumn18.FormatString = ""
        GridViewDecimalColumn18.HeaderText = "idbanco"
        GridViewDecimalColumn18.IsAutoGenerated = True
        GridViewDecimalColumn18.IsVisible = False
        GridViewDecimalColumn18.Name = "idbanco"
        GridViewDecimalColumn18.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn19.EnableExpressionEditor = False
        GridViewDecimalColumn19.FieldName = "gastos"
        GridViewDecimalColumn19.FormatString = ""
        GridViewDecimalColumn19.HeaderText = "gastos"
        GridViewDecimalColumn19.IsAutoGenerated = True
        GridViewDecimalColumn19.IsVisible = False
        GridViewDecimalColumn19.Name = "gastos"
        GridViewDecimalColumn19.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn20.EnableExpressionEditor = False
        GridViewDecimalColumn20.FieldName = "imppagado"
        GridViewDecimalColumn20.FormatString = ""
        GridViewDecimalColumn20.HeaderText = "imppagado"
        GridViewDecimalColumn20.IsAutoGenerated = True
        GridViewDecimalColumn20.IsVisible = False
        GridViewDecimalColumn20.Name = "imppagado"
        GridViewDecimalColumn20.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn21.EnableExpressionEditor = False
        GridViewDecimalColumn21.FieldName = "gastosdevolucion"
        GridViewDecimalColumn21.FormatString = ""
        GridViewDecimalColumn21.HeaderText = "gastosdevolucion"
        GridViewDecimalColumn21.IsAutoGenerated = True
        GridViewDecimalColumn21.IsVisible = False
        GridViewDecimalColumn21.Name = "gastosdevolucion"
        GridViewDecimalColumn21.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn22.DataType = GetType(Integer)
        GridViewDecimalColumn22.EnableExpressionEditor = False
        GridViewDecimalColumn22.FieldName = "naviso"
        GridViewDecimalColumn22.FormatString = ""
        GridViewDecimalColumn22.HeaderText = "naviso"
        GridViewDecimalColumn22.IsAutoGenerated = True
        GridViewDecimalColumn22.IsVisible = False
        GridViewDecimalColumn22.Name = "naviso"
        GridViewDecimalColumn22.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDateTimeColumn3.EnableExpressionEditor = False
        GridViewDateTimeColumn3.FieldName = "fnuevovto"
        GridViewDateTimeColumn3.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        GridViewDateTimeColumn3.FormatString = ""
        GridViewDateTimeColumn3.HeaderText = "fnuevovto"
        GridViewDateTimeColumn3.IsAutoGenerated = True
        GridViewDateTimeColumn3.IsVisible = False
        GridViewDateTimeColumn3.Name = "fnuevovto"
        GridViewDecimalColumn23.EnableExpressionEditor = False
        GridViewDecimalColumn23.FieldName = "nuevoimporte"
        GridViewDecimalColumn23.FormatString = ""
        GridViewDecimalColumn23.HeaderText = "nuevoimporte"
        GridViewDecimalColumn23.IsAutoGenerated = True
        GridViewDecimalColumn23.IsVisible = False
        GridViewDecimalColumn23.Name = "nuevoimporte"
        GridViewDecimalColumn23.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn24.DataType = GetType(Integer)
        GridViewDecimalColumn24.EnableExpressionEditor = False
        GridViewDecimalColumn24.FieldName = "tipo"
        GridViewDecimalColumn24.FormatString = ""
        GridViewDecimalColumn24.HeaderText = "tipo"
        GridViewDecimalColumn24.IsAutoGenerated = True
        GridViewDecimalColumn24.IsVisible = False
        GridViewDecimalColumn24.Name = "tipo"
        GridViewDecimalColumn24.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn10.EnableExpressionEditor = False
        GridViewTextBoxColumn10.FieldName = "concepto"
        GridViewTextBoxColumn10.FormatString = ""
        GridViewTextBoxColumn10.HeaderText = "concepto"
        GridViewTextBoxColumn10.IsAutoGenerated = True
        GridViewTextBoxColumn10.IsVisible = False
        GridViewTextBoxColumn10.Name = "concepto"
        GridViewCheckBoxColumn2.EnableExpressionEditor = False
        GridViewCheckBoxColumn2.FieldName = "cobrado"
        GridViewCheckBoxColumn2.FormatString = ""
        GridViewCheckBoxColumn2.HeaderText = "cobrado"
        GridViewCheckBoxColumn2.IsAutoGenerated = True
        GridViewCheckBoxColumn2.IsVisible = False
        GridViewCheckBoxColumn2.MinWidth = 20
        GridViewCheckBoxColumn2.Name = "cobrado"
        GridViewCheckBoxColumn3.EnableExpressionEditor = False
        GridViewCheckBoxColumn3.FieldName = "contabilizado"
        GridViewCheckBoxColumn3.FormatString = ""
        GridViewCheckBoxColumn3.HeaderText = "contabilizado"
        GridViewCheckBoxColumn3.IsAutoGenerated = True
        GridViewCheckBoxColumn3.IsVisible = False
        GridViewCheckBoxColumn3.MinWidth = 20
        GridViewCheckBoxColumn3.Name = "contabilizado"
        GridViewCheckBoxColumn4.EnableExpressionEditor = False
        GridViewCheckBoxColumn4.FieldName = "devuelto"
        GridViewCheckBoxColumn4.FormatString = ""
        GridViewCheckBoxColumn4.HeaderText = "devuelto"
        GridViewCheckBoxColumn4.IsAutoGenerated = True
        GridViewCheckBoxColumn4.IsVisible = False
        GridViewCheckBoxColumn4.MinWidth = 20
        GridViewCheckBoxColumn4.Name = "devuelto"
        GridViewDecimalColumn25.DataType = GetType(Integer)
        GridViewDecimalColumn25.EnableExpressionEditor = False
        GridViewDecimalColumn25.FieldName = "fpago"
        GridViewDecimalColumn25.FormatString = ""
        GridViewDecimalColumn25.HeaderText = "fpago"
        GridViewDecimalColumn25.IsAutoGenerated = True
        GridViewDecimalColumn25.IsVisible = False
        GridViewDecimalColumn25.Name = "fpago"
        GridViewDecimalColumn25.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn26.EnableExpressionEditor = False
        GridViewDecimalColumn26.FieldName = "remesa"
        GridViewDecimalColumn26.FormatString = ""
        GridViewDecimalColumn26.HeaderText = "remesa"
        GridViewDecimalColumn26.IsAutoGenerated = True
        GridViewDecimalColumn26.IsVisible = False
        GridViewDecimalColumn26.Name = "remesa"
        GridViewDecimalColumn26.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn11.EnableExpressionEditor = False
        GridViewTextBoxColumn11.FieldName = "numerocheque"
        GridViewTextBoxColumn11.FormatString = ""
        GridViewTextBoxColumn11.HeaderText = "numerocheque"
        GridViewTextBoxColumn11.IsAutoGenerated = True
        GridViewTextBoxColumn11.IsVisible = False
        GridViewTextBoxColumn11.Name = "numerocheque"
        GridViewTextBoxColumn12.EnableExpressionEditor = False
        GridViewTextBoxColumn12.FieldName = "cta"
        GridViewTextBoxColumn12.FormatString = ""
        GridViewTextBoxColumn12.HeaderText = "cta"
        GridViewTextBoxColumn12.IsAutoGenerated = True
        GridViewTextBoxColumn12.IsVisible = False
        GridViewTextBoxColumn12.Name = "cta"
        GridViewDecimalColumn27.DataType = GetType(Integer)
        GridViewDecimalColumn27.EnableExpressionEditor = False
        GridViewDecimalColumn27.FieldName = "nli"
        GridViewDecimalColumn27.FormatString = ""
        GridViewDecimalColumn27.HeaderText = "nli"
        GridViewDecimalColumn27.IsAutoGenerated = True
        GridViewDecimalColumn27.IsVisible = False
        GridViewDecimalColumn27.Name = "nli"
        GridViewDecimalColumn27.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn28.DataType = GetType(Integer)
        GridViewDecimalColumn28.EnableExpressionEditor = False
        GridViewDecimalColumn28.FieldName = "ejerciciodoc"
        GridViewDecimalColumn28.FormatString = ""
        GridViewDecimalColumn28.HeaderText = "ejerciciodoc"
        GridViewDecimalColumn28.IsAutoGenerated = True
        GridViewDecimalColumn28.IsVisible = False
        GridViewDecimalColumn28.Name = "ejerciciodoc"
        GridViewDecimalColumn28.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn29.DataType = GetType(Integer)
        GridViewDecimalColumn29.EnableExpressionEditor = False
        GridViewDecimalColumn29.FieldName = "centrodoc"
        GridViewDecimalColumn29.FormatString = ""
        GridViewDecimalColumn29.HeaderText = "centrodoc"
        GridViewDecimalColumn29.IsAutoGenerated = True
        GridViewDecimalColumn29.IsVisible = False
        GridViewDecimalColumn29.Name = "centrodoc"
        GridViewDecimalColumn29.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn13.EnableExpressionEditor = False
        GridViewTextBoxColumn13.FieldName = "seriedoc"
        GridViewTextBoxColumn13.FormatString = ""
        GridViewTextBoxColumn13.HeaderText = "seriedoc"
        GridViewTextBoxColumn13.IsAutoGenerated = True
        GridViewTextBoxColumn13.IsVisible = False
        GridViewTextBoxColumn13.Name = "seriedoc"
        GridViewDecimalColumn30.EnableExpressionEditor = False
        GridViewDecimalColumn30.FieldName = "numerodoc"
        GridViewDecimalColumn30.FormatString = ""
        GridViewDecimalColumn30.HeaderText = "numerodoc"
        GridViewDecimalColumn30.IsAutoGenerated = True
        GridViewDecimalColumn30.IsVisible = False
        GridViewDecimalColumn30.Name = "numerodoc"
        GridViewDecimalColumn30.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.EfectosRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn13, GridViewDecimalColumn14, GridViewTextBoxColumn6, GridViewDecimalColumn15, GridViewDecimalColumn16, GridViewTextBoxColumn7, GridViewDateTimeColumn1, GridViewDateTimeColumn2, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewDecimalColumn17, GridViewDecimalColumn18, GridViewDecimalColumn19, GridViewDecimalColumn20, GridViewDecimalColumn21, GridViewDecimalColumn22, GridViewDateTimeColumn3, GridViewDecimalColumn23, GridViewDecimalColumn24, GridViewTextBoxColumn10, GridViewCheckBoxColumn2, GridViewCheckBoxColumn3, GridViewCheckBoxColumn4, GridViewDecimalColumn25, GridViewDecimalColumn26, GridViewTextBoxColumn11, GridViewTextBoxColumn12, GridViewDecimalColumn27, GridViewDecimalColumn28, GridViewDecimalColumn29, GridViewTextBoxColumn13, GridViewDecimalColumn30})
        Me.EfectosRadGridView.MasterTemplate.DataSource = Me.EfectospagarBindingSource
        Me.EfectosRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.EfectosRadGridView.MasterTemplate.EnableFiltering = True
        Me.EfectosRadGridView.MasterTemplate.EnableGrouping = False
        Me.EfectosRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.EfectosRadGridView.Name = "EfectosRadGridView"
        Me.EfectosRadGridView.ReadOnly = True
        Me.EfectosRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EfectosRadGridView.ShowGroupPanel = False
        Me.EfectosRadGridView.Size = New System.Drawing.Size(886, 184)
        Me.EfectosRadGridView.TabIndex = 1
        Me.EfectosRadGridView.Text = "RadGridView1"
        '
        'EfectospagarBindingSource
        '
        Me.EfectospagarBindingSource.DataMember = "efectospagar"
        Me.EfectospagarBindingSource.DataSource = Me.DSEfectosPagar
        '
        'DSEfectosPagar
        '
        Me.DSEfectosPagar.DataSetName = "DSEfectosPagar"
        Me.DSEfectosPagar.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GPanel2
        '
        Me.GPanel2.BackColor = System.Drawing.Color.Transparent
        Me.GPanel2.Border = True
        Me.GPanel2.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.GPanel2.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.GPanel2.Controls.Add(Me.GBuscaAlfaFormaPago)
        Me.GPanel2.Controls.Add(Me.GBuscaAlfaBanco)
        Me.GPanel2.Controls.Add(Me.Label17)
        Me.GPanel2.Controls.Add(Me.Label16)
        Me.GPanel2.Controls.Add(Me.Label15)
        Me.GPanel2.Controls.Add(Me.Label14)
        Me.GPanel2.Controls.Add(Me.GBotonOkEfecto)
        Me.GPanel2.Controls.Add(Me.DateTimePickerFVto)
        Me.GPanel2.Controls.Add(Me.DateTimePickerFEmision)
        Me.GPanel2.Controls.Add(Me.Label13)
        Me.GPanel2.Controls.Add(Me.GTextBoxNumericoImporte)
        Me.GPanel2.CornerRadius = 20
        Me.GPanel2.Corners = CType((((TelvoVia.Corner.TopLeft Or TelvoVia.Corner.TopRight) _
            Or TelvoVia.Corner.BottomLeft) _
            Or TelvoVia.Corner.BottomRight), TelvoVia.Corner)
        Me.GPanel2.Gradient = True
        Me.GPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GPanel2.GradientOffset = 1.0!
        Me.GPanel2.GradientSize = New System.Drawing.Size(0, 0)
        Me.GPanel2.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.GPanel2.Grayscale = False
        Me.GPanel2.Image = Nothing
        Me.GPanel2.ImageAlpha = 75
        Me.GPanel2.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.GPanel2.ImagePosition = TelvoVia.ImagePosition.BottomRight
        Me.GPanel2.ImageSize = New System.Drawing.Size(48, 48)
        Me.GPanel2.Location = New System.Drawing.Point(3, 190)
        Me.GPanel2.Name = "GPanel2"
        Me.GPanel2.Rounded = True
        Me.GPanel2.Size = New System.Drawing.Size(883, 62)
        Me.GPanel2.TabIndex = 0
        '
        'GBuscaAlfaFormaPago
        '
        Me.GBuscaAlfaFormaPago.BackColor = System.Drawing.Color.Transparent
        Me.GBuscaAlfaFormaPago.Codigo = ""
        Me.GBuscaAlfaFormaPago.DataBindings.Add(New System.Windows.Forms.Binding("Codigo", Me.EfectospagarBindingSource1, "fpago", True))
        Me.GBuscaAlfaFormaPago.Fuente = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBuscaAlfaFormaPago.Grid = Nothing
        Me.GBuscaAlfaFormaPago.Label = ""
        Me.GBuscaAlfaFormaPago.Location = New System.Drawing.Point(563, 27)
        Me.GBuscaAlfaFormaPago.Longitud = CType(1, Short)
        Me.GBuscaAlfaFormaPago.Name = "GBuscaAlfaFormaPago"
        Me.GBuscaAlfaFormaPago.Numerico = GBuscaAlfa.GBuscaAlfa.TipoFormato.Numerico
        Me.GBuscaAlfaFormaPago.Size = New System.Drawing.Size(273, 27)
        Me.GBuscaAlfaFormaPago.SoloLectura = False
        Me.GBuscaAlfaFormaPago.TabIndex = 41
        Me.GBuscaAlfaFormaPago.ToolTipTex = Nothing
        '
        'EfectospagarBindingSource1
        '
        Me.EfectospagarBindingSource1.DataMember = "efectospagar"
        Me.EfectospagarBindingSource1.DataSource = Me.DSEfectosPagarRegistro
        '
        'DSEfectosPagarRegistro
        '
        Me.DSEfectosPagarRegistro.DataSetName = "DSEfectosPagarRegistro"
        Me.DSEfectosPagarRegistro.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GBuscaAlfaBanco
        '
        Me.GBuscaAlfaBanco.BackColor = System.Drawing.Color.Transparent
        Me.GBuscaAlfaBanco.Codigo = ""
        Me.GBuscaAlfaBanco.DataBindings.Add(New System.Windows.Forms.Binding("Codigo", Me.EfectospagarBindingSource1, "idbanco", True))
        Me.GBuscaAlfaBanco.Fuente = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBuscaAlfaBanco.Grid = Nothing
        Me.GBuscaAlfaBanco.Label = ""
        Me.GBuscaAlfaBanco.Location = New System.Drawing.Point(298, 27)
        Me.GBuscaAlfaBanco.Longitud = CType(1, Short)
        Me.GBuscaAlfaBanco.Name = "GBuscaAlfaBanco"
        Me.GBuscaAlfaBanco.Numerico = GBuscaAlfa.GBuscaAlfa.TipoFormato.Numerico
        Me.GBuscaAlfaBanco.Size = New System.Drawing.Size(255, 27)
        Me.GBuscaAlfaBanco.SoloLectura = False
        Me.GBuscaAlfaBanco.TabIndex = 40
        Me.GBuscaAlfaBanco.ToolTipTex = Nothing
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(568, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Forma de Cobro"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(312, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Banco"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(197, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "F.Vto."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(104, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "F.Emisión"
        '
        'GBotonOkEfecto
        '
        Me.GBotonOkEfecto.AutoSize = True
        Me.GBotonOkEfecto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOkEfecto.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonOkEfecto.Image = CType(resources.GetObject("GBotonOkEfecto.Image"), System.Drawing.Image)
        Me.GBotonOkEfecto.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOkEfecto.Location = New System.Drawing.Point(842, 19)
        Me.GBotonOkEfecto.Name = "GBotonOkEfecto"
        Me.GBotonOkEfecto.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOkEfecto.TabIndex = 35
        '
        'DateTimePickerFVto
        '
        Me.DateTimePickerFVto.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.EfectospagarBindingSource1, "fvto", True))
        Me.DateTimePickerFVto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerFVto.Location = New System.Drawing.Point(192, 32)
        Me.DateTimePickerFVto.Name = "DateTimePickerFVto"
        Me.DateTimePickerFVto.Size = New System.Drawing.Size(96, 22)
        Me.DateTimePickerFVto.TabIndex = 34
        '
        'DateTimePickerFEmision
        '
        Me.DateTimePickerFEmision.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.EfectospagarBindingSource1, "femision", True))
        Me.DateTimePickerFEmision.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerFEmision.Location = New System.Drawing.Point(87, 32)
        Me.DateTimePickerFEmision.Name = "DateTimePickerFEmision"
        Me.DateTimePickerFEmision.Size = New System.Drawing.Size(96, 22)
        Me.DateTimePickerFEmision.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Importe"
        '
        'GTextBoxNumericoImporte
        '
        Me.GTextBoxNumericoImporte.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EfectospagarBindingSource1, "importe", True))
        Me.GTextBoxNumericoImporte.Location = New System.Drawing.Point(6, 32)
        Me.GTextBoxNumericoImporte.MaxLength = 15
        Me.GTextBoxNumericoImporte.Name = "GTextBoxNumericoImporte"
        Me.GTextBoxNumericoImporte.NullText = "Precio"
        Me.GTextBoxNumericoImporte.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoImporte.TabIndex = 31
        Me.GTextBoxNumericoImporte.TabStop = False
        Me.GTextBoxNumericoImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CobrosRadPageViewPage
        '
        Me.CobrosRadPageViewPage.Controls.Add(Me.CobrosRadGridView)
        Me.CobrosRadPageViewPage.Location = New System.Drawing.Point(10, 37)
        Me.CobrosRadPageViewPage.Name = "CobrosRadPageViewPage"
        Me.CobrosRadPageViewPage.Size = New System.Drawing.Size(886, 252)
        Me.CobrosRadPageViewPage.Text = "Pagos"
        Me.CobrosRadPageViewPage.ToolTipText = "Cobros"
        '
        'CobrosRadGridView
        '
        Me.CobrosRadGridView.BackColor = System.Drawing.Color.FromArgb(233, 240, 249)
        Me.CobrosRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.CobrosRadGridView.EnableHotTracking = False
        Me.CobrosRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CobrosRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CobrosRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CobrosRadGridView.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.CobrosRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.CobrosRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn31.DataType = GetType(Integer)
        GridViewDecimalColumn31.EnableExpressionEditor = False
        GridViewDecimalColumn31.FieldName = "ejercicio"
        GridViewDecimalColumn31.FormatString = ""
        GridViewDecimalColumn31.HeaderText = "ejercicio"
        GridViewDecimalColumn31.IsAutoGenerated = True
        GridViewDecimalColumn31.IsVisible = False
        GridViewDecimalColumn31.Name = "ejercicio"
        GridViewDecimalColumn31.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn32.DataType = GetType(Integer)
        GridViewDecimalColumn32.EnableExpressionEditor = False
        GridViewDecimalColumn32.FieldName = "idcentro"
        GridViewDecimalColumn32.FormatString = ""
        GridViewDecimalColumn32.HeaderText = "idcentro"
        GridViewDecimalColumn32.IsAutoGenerated = True
        GridViewDecimalColumn32.IsVisible = False
        GridViewDecimalColumn32.Name = "idcentro"
        GridViewDecimalColumn32.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn14.EnableExpressionEditor = False
        GridViewTextBoxColumn14.FieldName = "serie"
        GridViewTextBoxColumn14.FormatString = ""
        GridViewTextBoxColumn14.HeaderText = "serie"
        GridViewTextBoxColumn14.IsAutoGenerated = True
        GridViewTextBoxColumn14.IsVisible = False
        GridViewTextBoxColumn14.Name = "serie"
        GridViewDecimalColumn33.EnableExpressionEditor = False
        GridViewDecimalColumn33.FieldName = "numero"
        GridViewDecimalColumn33.FormatString = ""
        GridViewDecimalColumn33.HeaderText = "numero"
        GridViewDecimalColumn33.IsAutoGenerated = True
        GridViewDecimalColumn33.IsVisible = False
        GridViewDecimalColumn33.Name = "numero"
        GridViewDecimalColumn33.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDateTimeColumn4.EnableExpressionEditor = False
        GridViewDateTimeColumn4.FieldName = "fvto"
        GridViewDateTimeColumn4.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        GridViewDateTimeColumn4.FormatString = "{0:dd/MM/yyyy}"
        GridViewDateTimeColumn4.HeaderText = "F.Cobro"
        GridViewDateTimeColumn4.IsAutoGenerated = True
        GridViewDateTimeColumn4.Name = "fvto"
        GridViewDateTimeColumn4.ReadOnly = True
        GridViewDateTimeColumn4.Width = 70
        GridViewDecimalColumn34.EnableExpressionEditor = False
        GridViewDecimalColumn34.FieldName = "importe"
        GridViewDecimalColumn34.FormatString = "{0:C2} "
        GridViewDecimalColumn34.HeaderText = "Importe"
        GridViewDecimalColumn34.IsAutoGenerated = True
        GridViewDecimalColumn34.Name = "importe"
        GridViewDecimalColumn34.ReadOnly = True
        GridViewDecimalColumn34.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn34.Width = 90
        GridViewTextBoxColumn15.HeaderText = "Cobrado"
        GridViewTextBoxColumn15.Name = "column1"
        GridViewTextBoxColumn15.ReadOnly = True
        GridViewTextBoxColumn16.EnableExpressionEditor = False
        GridViewTextBoxColumn16.FieldName = "concepto"
        GridViewTextBoxColumn16.FormatString = ""
        GridViewTextBoxColumn16.HeaderText = "Concepto"
        GridViewTextBoxColumn16.IsAutoGenerated = True
        GridViewTextBoxColumn16.Name = "concepto"
        GridViewTextBoxColumn16.ReadOnly = True
        GridViewTextBoxColumn16.Width = 150
        GridViewDecimalColumn35.EnableExpressionEditor = False
        GridViewDecimalColumn35.FieldName = "gastos"
        GridViewDecimalColumn35.FormatString = "{0:C2} "
        GridViewDecimalColumn35.HeaderText = "Gastos"
        GridViewDecimalColumn35.IsAutoGenerated = True
        GridViewDecimalColumn35.Name = "gastos"
        GridViewDecimalColumn35.ReadOnly = True
        GridViewDecimalColumn35.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn35.Width = 90
        GridViewCheckBoxColumn5.EnableExpressionEditor = False
        GridViewCheckBoxColumn5.FieldName = "cobrado"
        GridViewCheckBoxColumn5.FormatString = ""
        GridViewCheckBoxColumn5.HeaderText = "cobrado"
        GridViewCheckBoxColumn5.IsAutoGenerated = True
        GridViewCheckBoxColumn5.IsVisible = False
        GridViewCheckBoxColumn5.MinWidth = 20
        GridViewCheckBoxColumn5.Name = "cobrado"
        GridViewDecimalColumn36.EnableExpressionEditor = False
        GridViewDecimalColumn36.FieldName = "remesa"
        GridViewDecimalColumn36.FormatString = ""
        GridViewDecimalColumn36.HeaderText = "Remesa"
        GridViewDecimalColumn36.IsAutoGenerated = True
        GridViewDecimalColumn36.Name = "remesa"
        GridViewDecimalColumn36.ReadOnly = True
        GridViewDecimalColumn36.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn17.EnableExpressionEditor = False
        GridViewTextBoxColumn17.FieldName = "numerocheque"
        GridViewTextBoxColumn17.FormatString = ""
        GridViewTextBoxColumn17.HeaderText = "Nº.Cheque"
        GridViewTextBoxColumn17.IsAutoGenerated = True
        GridViewTextBoxColumn17.Name = "numerocheque"
        GridViewTextBoxColumn17.ReadOnly = True
        GridViewTextBoxColumn17.Width = 90
        GridViewTextBoxColumn18.EnableExpressionEditor = False
        GridViewTextBoxColumn18.FieldName = "DesBanco"
        GridViewTextBoxColumn18.HeaderText = "Banco"
        GridViewTextBoxColumn18.IsAutoGenerated = True
        GridViewTextBoxColumn18.Name = "DesBanco"
        GridViewTextBoxColumn18.ReadOnly = True
        GridViewTextBoxColumn18.Width = 160
        GridViewTextBoxColumn19.EnableExpressionEditor = False
        GridViewTextBoxColumn19.FieldName = "DesFPago"
        GridViewTextBoxColumn19.HeaderText = "Forma de Cobro"
        GridViewTextBoxColumn19.IsAutoGenerated = True
        GridViewTextBoxColumn19.Name = "DesFPago"
        GridViewTextBoxColumn19.ReadOnly = True
        GridViewTextBoxColumn19.Width = 170
        GridViewDecimalColumn37.DataType = GetType(Integer)
        GridViewDecimalColumn37.EnableExpressionEditor = False
        GridViewDecimalColumn37.FieldName = "ejerciciodoc"
        GridViewDecimalColumn37.FormatString = ""
        GridViewDecimalColumn37.HeaderText = "ejerciciodoc"
        GridViewDecimalColumn37.IsAutoGenerated = True
        GridViewDecimalColumn37.IsVisible = False
        GridViewDecimalColumn37.Name = "ejerciciodoc"
        GridViewDecimalColumn37.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn38.DataType = GetType(Integer)
        GridViewDecimalColumn38.EnableExpressionEditor = False
        GridViewDecimalColumn38.FieldName = "centrodoc"
        GridViewDecimalColumn38.FormatString = ""
        GridViewDecimalColumn38.HeaderText = "centrodoc"
        GridViewDecimalColumn38.IsAutoGenerated = True
        GridViewDecimalColumn38.IsVisible = False
        GridViewDecimalColumn38.Name = "centrodoc"
        GridViewDecimalColumn38.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn20.EnableExpressionEditor = False
        GridViewTextBoxColumn20.FieldName = "seriedoc"
        GridViewTextBoxColumn20.FormatString = ""
        GridViewTextBoxColumn20.HeaderText = "seriedoc"
        GridViewTextBoxColumn20.IsAutoGenerated = True
        GridViewTextBoxColumn20.IsVisible = False
        GridViewTextBoxColumn20.Name = "seriedoc"
        GridViewDecimalColumn39.EnableExpressionEditor = False
        GridViewDecimalColumn39.FieldName = "numerodoc"
        GridViewDecimalColumn39.HeaderText = "numerodoc"
        GridViewDecimalColumn39.IsAutoGenerated = True
        GridViewDecimalColumn39.IsVisible = False
        GridViewDecimalColumn39.Name = "numerodoc"
        GridViewDecimalColumn39.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.CobrosRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn31, GridViewDecimalColumn32, GridViewTextBoxColumn14, GridViewDecimalColumn33, GridViewDateTimeColumn4, GridViewDecimalColumn34, GridViewTextBoxColumn15, GridViewTextBoxColumn16, GridViewDecimalColumn35, GridViewCheckBoxColumn5, GridViewDecimalColumn36, GridViewTextBoxColumn17, GridViewTextBoxColumn18, GridViewTextBoxColumn19, GridViewDecimalColumn37, GridViewDecimalColumn38, GridViewTextBoxColumn20, GridViewDecimalColumn39})
        Me.CobrosRadGridView.MasterTemplate.DataSource = Me.PagosBindingSource
        Me.CobrosRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.CobrosRadGridView.MasterTemplate.EnableFiltering = True
        Me.CobrosRadGridView.MasterTemplate.EnableGrouping = False
        Me.CobrosRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.CobrosRadGridView.Name = "CobrosRadGridView"
        Me.CobrosRadGridView.ReadOnly = True
        Me.CobrosRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CobrosRadGridView.ShowGroupPanel = False
        Me.CobrosRadGridView.Size = New System.Drawing.Size(886, 252)
        Me.CobrosRadGridView.TabIndex = 0
        Me.CobrosRadGridView.Text = "RadGridView1"
        '
        'PagosBindingSource
        '
        Me.PagosBindingSource.DataMember = "pagos"
        Me.PagosBindingSource.DataSource = Me.DSPagosDocumentos
        '
        'DSPagosDocumentos
        '
        Me.DSPagosDocumentos.DataSetName = "DSPagosDocumentos"
        Me.DSPagosDocumentos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BorrarRadButton
        '
        Me.BorrarRadButton.AutoSize = True
        Me.BorrarRadButton.Image = CType(resources.GetObject("BorrarRadButton.Image"), System.Drawing.Image)
        Me.BorrarRadButton.Location = New System.Drawing.Point(410, 8)
        Me.BorrarRadButton.Name = "BorrarRadButton"
        Me.BorrarRadButton.Size = New System.Drawing.Size(91, 18)
        Me.BorrarRadButton.TabIndex = 1
        Me.BorrarRadButton.Text = "       Borrar Linea "
        Me.BorrarRadButton.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImporteEfectosLabel
        '
        Me.ImporteEfectosLabel.AutoSize = True
        Me.ImporteEfectosLabel.BackColor = System.Drawing.Color.FromArgb(233, 240, 249)
        Me.ImporteEfectosLabel.Location = New System.Drawing.Point(713, 13)
        Me.ImporteEfectosLabel.Name = "ImporteEfectosLabel"
        Me.ImporteEfectosLabel.Size = New System.Drawing.Size(87, 13)
        Me.ImporteEfectosLabel.TabIndex = 32
        Me.ImporteEfectosLabel.Text = "Importe Efectos"
        '
        'ImporteEfectosRadTextBox
        '
        Me.ImporteEfectosRadTextBox.Enabled = False
        Me.ImporteEfectosRadTextBox.Location = New System.Drawing.Point(808, 8)
        Me.ImporteEfectosRadTextBox.MaxLength = 15
        Me.ImporteEfectosRadTextBox.Name = "ImporteEfectosRadTextBox"
        Me.ImporteEfectosRadTextBox.NullText = "Efectos"
        Me.ImporteEfectosRadTextBox.ReadOnly = True
        Me.ImporteEfectosRadTextBox.Size = New System.Drawing.Size(75, 20)
        Me.ImporteEfectosRadTextBox.TabIndex = 22
        Me.ImporteEfectosRadTextBox.TabStop = False
        Me.ImporteEfectosRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AlmacenBindingSource
        '
        Me.AlmacenBindingSource.DataMember = "almacen"
        Me.AlmacenBindingSource.DataSource = Me.DSAlmacen
        '
        'AlmacenTableAdapter
        '
        Me.AlmacenTableAdapter.ClearBeforeFill = True
        '
        'IvaBindingSource
        '
        Me.IvaBindingSource.DataMember = "Iva"
        Me.IvaBindingSource.DataSource = Me.DSIva
        '
        'IvaTableAdapter
        '
        Me.IvaTableAdapter.ClearBeforeFill = True
        '
        'EnvasesBindingSource
        '
        Me.EnvasesBindingSource.DataMember = "envases"
        Me.EnvasesBindingSource.DataSource = Me.DSEnvases
        '
        'EnvasesTableAdapter
        '
        Me.EnvasesTableAdapter.ClearBeforeFill = True
        '
        'Factura2cTableAdapter
        '
        Me.Factura2cTableAdapter.ClearBeforeFill = True
        '
        'Factura2cTableAdapter1
        '
        Me.Factura2cTableAdapter1.ClearBeforeFill = True
        '
        'PagosTableAdapter
        '
        Me.PagosTableAdapter.ClearBeforeFill = True
        '
        'EfectospagarTableAdapter
        '
        Me.EfectospagarTableAdapter.ClearBeforeFill = True
        '
        'EfectospagarTableAdapter1
        '
        Me.EfectospagarTableAdapter1.ClearBeforeFill = True
        '
        'RadContextMenu
        '
        Me.RadContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.NuevoRadMenuItem, Me.EliminarRadMenuItem, Me.EnviarARadMenuItem, Me.IrARadMenuItem})
        '
        'NuevoRadMenuItem
        '
        Me.NuevoRadMenuItem.AccessibleDescription = "Nuevo"
        Me.NuevoRadMenuItem.AccessibleName = "Nuevo"
        Me.NuevoRadMenuItem.Image = CType(resources.GetObject("NuevoRadMenuItem.Image"), System.Drawing.Image)
        Me.NuevoRadMenuItem.Name = "NuevoRadMenuItem"
        Me.NuevoRadMenuItem.Text = "Nuevo"
        Me.NuevoRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'EliminarRadMenuItem
        '
        Me.EliminarRadMenuItem.AccessibleDescription = "Eliminar"
        Me.EliminarRadMenuItem.AccessibleName = "Eliminar"
        Me.EliminarRadMenuItem.Image = CType(resources.GetObject("EliminarRadMenuItem.Image"), System.Drawing.Image)
        Me.EliminarRadMenuItem.Name = "EliminarRadMenuItem"
        Me.EliminarRadMenuItem.Text = "Eliminar"
        Me.EliminarRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'EnviarARadMenuItem
        '
        Me.EnviarARadMenuItem.AccessibleDescription = "Enviar A"
        Me.EnviarARadMenuItem.AccessibleName = "Enviar A"
        Me.EnviarARadMenuItem.Name = "EnviarARadMenuItem"
        Me.EnviarARadMenuItem.Text = "Enviar A"
        Me.EnviarARadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'IrARadMenuItem
        '
        Me.IrARadMenuItem.AccessibleDescription = "Ir a"
        Me.IrARadMenuItem.AccessibleName = "Ir a"
        Me.IrARadMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.UltimasVentasRadMenuItem})
        Me.IrARadMenuItem.Name = "IrARadMenuItem"
        Me.IrARadMenuItem.Text = "Ir a"
        Me.IrARadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'UltimasVentasRadMenuItem
        '
        Me.UltimasVentasRadMenuItem.AccessibleDescription = "Últimas Ventas"
        Me.UltimasVentasRadMenuItem.AccessibleName = "Últimas Ventas"
        Me.UltimasVentasRadMenuItem.Name = "UltimasVentasRadMenuItem"
        Me.UltimasVentasRadMenuItem.Text = "Últimas Compras"
        Me.UltimasVentasRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'DSArticuloCodigo
        '
        Me.DSArticuloCodigo.DataSetName = "DSArticuloCodigo"
        Me.DSArticuloCodigo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ArticuloBindingSource
        '
        Me.ArticuloBindingSource.DataMember = "articulo"
        Me.ArticuloBindingSource.DataSource = Me.DSArticuloCodigo
        '
        'ArticuloTableAdapter
        '
        Me.ArticuloTableAdapter.ClearBeforeFill = True
        '
        'ArticuloCodigoDataGridView
        '
        Me.ArticuloCodigoDataGridView.AutoGenerateColumns = False
        Me.ArticuloCodigoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticuloCodigoDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewCheckBoxColumn11, Me.DataGridViewCheckBoxColumn12, Me.DataGridViewCheckBoxColumn13, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewCheckBoxColumn14, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewCheckBoxColumn15, Me.DataGridViewCheckBoxColumn16, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewCheckBoxColumn17, Me.DataGridViewCheckBoxColumn18, Me.DataGridViewCheckBoxColumn19, Me.DataGridViewTextBoxColumn65, Me.DataGridViewCheckBoxColumn20, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewCheckBoxColumn21, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.DataGridViewCheckBoxColumn22, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79, Me.DataGridViewTextBoxColumn80, Me.DataGridViewTextBoxColumn81, Me.DataGridViewTextBoxColumn82, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn83, Me.DataGridViewTextBoxColumn84, Me.DataGridViewTextBoxColumn85, Me.DataGridViewTextBoxColumn86, Me.DataGridViewTextBoxColumn87, Me.DataGridViewTextBoxColumn88, Me.DataGridViewTextBoxColumn89, Me.DataGridViewTextBoxColumn90, Me.DataGridViewTextBoxColumn91, Me.DataGridViewTextBoxColumn92, Me.DataGridViewTextBoxColumn93, Me.DataGridViewTextBoxColumn94, Me.DataGridViewCheckBoxColumn23, Me.DataGridViewTextBoxColumn95, Me.DataGridViewTextBoxColumn96, Me.DataGridViewTextBoxColumn97, Me.DataGridViewTextBoxColumn98, Me.DataGridViewTextBoxColumn99, Me.DataGridViewTextBoxColumn100, Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104})
        Me.ArticuloCodigoDataGridView.DataSource = Me.ArticuloBindingSource
        Me.ArticuloCodigoDataGridView.Location = New System.Drawing.Point(364, 93)
        Me.ArticuloCodigoDataGridView.Name = "ArticuloCodigoDataGridView"
        Me.ArticuloCodigoDataGridView.Size = New System.Drawing.Size(190, 71)
        Me.ArticuloCodigoDataGridView.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn2.HeaderText = "descripcion"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "detalle"
        Me.DataGridViewTextBoxColumn3.HeaderText = "detalle"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "codbarras"
        Me.DataGridViewTextBoxColumn4.HeaderText = "codbarras"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "codbarrasprov"
        Me.DataGridViewTextBoxColumn5.HeaderText = "codbarrasprov"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ctaventas"
        Me.DataGridViewTextBoxColumn6.HeaderText = "ctaventas"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ctacompras"
        Me.DataGridViewTextBoxColumn7.HeaderText = "ctacompras"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "idfamilia"
        Me.DataGridViewTextBoxColumn8.HeaderText = "idfamilia"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "idmarca"
        Me.DataGridViewTextBoxColumn9.HeaderText = "idmarca"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "idmodelo"
        Me.DataGridViewTextBoxColumn10.HeaderText = "idmodelo"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "idcolor"
        Me.DataGridViewTextBoxColumn11.HeaderText = "idcolor"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "idacabado"
        Me.DataGridViewTextBoxColumn12.HeaderText = "idacabado"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tiposervicio"
        Me.DataGridViewTextBoxColumn13.HeaderText = "tiposervicio"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "idmateria"
        Me.DataGridViewTextBoxColumn14.HeaderText = "idmateria"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "falta"
        Me.DataGridViewTextBoxColumn15.HeaderText = "falta"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "fbaja"
        Me.DataGridViewTextBoxColumn16.HeaderText = "fbaja"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "fedicion"
        Me.DataGridViewTextBoxColumn17.HeaderText = "fedicion"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "ivasn"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "ivasn"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "localizacion"
        Me.DataGridViewTextBoxColumn18.HeaderText = "localizacion"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "unimedida"
        Me.DataGridViewTextBoxColumn19.HeaderText = "unimedida"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "peso"
        Me.DataGridViewTextBoxColumn20.HeaderText = "peso"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "pesocaja"
        Me.DataGridViewTextBoxColumn21.HeaderText = "pesocaja"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "unicaja"
        Me.DataGridViewTextBoxColumn22.HeaderText = "unicaja"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "aranceles"
        Me.DataGridViewTextBoxColumn23.HeaderText = "aranceles"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "fcaducidad"
        Me.DataGridViewTextBoxColumn24.HeaderText = "fcaducidad"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "volumen"
        Me.DataGridViewTextBoxColumn25.HeaderText = "volumen"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "alto"
        Me.DataGridViewTextBoxColumn26.HeaderText = "alto"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "ancho"
        Me.DataGridViewTextBoxColumn27.HeaderText = "ancho"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "largo"
        Me.DataGridViewTextBoxColumn28.HeaderText = "largo"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "tara"
        Me.DataGridViewTextBoxColumn29.HeaderText = "tara"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "stockini"
        Me.DataGridViewTextBoxColumn30.HeaderText = "stockini"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "stockmini"
        Me.DataGridViewTextBoxColumn31.HeaderText = "stockmini"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "stockmax"
        Me.DataGridViewTextBoxColumn32.HeaderText = "stockmax"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "pendienterecibir"
        Me.DataGridViewTextBoxColumn33.HeaderText = "pendienterecibir"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "pendienteservir"
        Me.DataGridViewTextBoxColumn34.HeaderText = "pendienteservir"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "iva"
        Me.DataGridViewTextBoxColumn35.HeaderText = "iva"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "servicio"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "servicio"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.DataPropertyName = "usointerno"
        Me.DataGridViewCheckBoxColumn3.HeaderText = "usointerno"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.DataPropertyName = "compuesto"
        Me.DataGridViewCheckBoxColumn4.HeaderText = "compuesto"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.DataPropertyName = "deteriorado"
        Me.DataGridViewCheckBoxColumn5.HeaderText = "deteriorado"
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        '
        'DataGridViewCheckBoxColumn6
        '
        Me.DataGridViewCheckBoxColumn6.DataPropertyName = "robado"
        Me.DataGridViewCheckBoxColumn6.HeaderText = "robado"
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        '
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.DataPropertyName = "perdido"
        Me.DataGridViewCheckBoxColumn7.HeaderText = "perdido"
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.DataPropertyName = "obsoleto"
        Me.DataGridViewCheckBoxColumn8.HeaderText = "obsoleto"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.DataPropertyName = "inventaria"
        Me.DataGridViewCheckBoxColumn9.HeaderText = "inventaria"
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.DataPropertyName = "novedad"
        Me.DataGridViewCheckBoxColumn10.HeaderText = "novedad"
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        '
        'DataGridViewCheckBoxColumn11
        '
        Me.DataGridViewCheckBoxColumn11.DataPropertyName = "controlexistencias"
        Me.DataGridViewCheckBoxColumn11.HeaderText = "controlexistencias"
        Me.DataGridViewCheckBoxColumn11.Name = "DataGridViewCheckBoxColumn11"
        '
        'DataGridViewCheckBoxColumn12
        '
        Me.DataGridViewCheckBoxColumn12.DataPropertyName = "listar"
        Me.DataGridViewCheckBoxColumn12.HeaderText = "listar"
        Me.DataGridViewCheckBoxColumn12.Name = "DataGridViewCheckBoxColumn12"
        '
        'DataGridViewCheckBoxColumn13
        '
        Me.DataGridViewCheckBoxColumn13.DataPropertyName = "web"
        Me.DataGridViewCheckBoxColumn13.HeaderText = "web"
        Me.DataGridViewCheckBoxColumn13.Name = "DataGridViewCheckBoxColumn13"
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "formaventa"
        Me.DataGridViewTextBoxColumn36.HeaderText = "formaventa"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "precauciones"
        Me.DataGridViewTextBoxColumn37.HeaderText = "precauciones"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "descripcionoferta"
        Me.DataGridViewTextBoxColumn38.HeaderText = "descripcionoferta"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "tipoenvase"
        Me.DataGridViewTextBoxColumn39.HeaderText = "tipoenvase"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "refprov"
        Me.DataGridViewTextBoxColumn40.HeaderText = "refprov"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "idautor"
        Me.DataGridViewTextBoxColumn41.HeaderText = "idautor"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "ideditorial"
        Me.DataGridViewTextBoxColumn42.HeaderText = "ideditorial"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "idcoleccion"
        Me.DataGridViewTextBoxColumn43.HeaderText = "idcoleccion"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "unidadvolumen"
        Me.DataGridViewTextBoxColumn44.HeaderText = "unidadvolumen"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn45.HeaderText = "observaciones"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.DataPropertyName = "pvp1"
        Me.DataGridViewTextBoxColumn46.HeaderText = "pvp1"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.DataPropertyName = "pvp2"
        Me.DataGridViewTextBoxColumn47.HeaderText = "pvp2"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.DataPropertyName = "pvp3"
        Me.DataGridViewTextBoxColumn48.HeaderText = "pvp3"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.DataPropertyName = "pvp4"
        Me.DataGridViewTextBoxColumn49.HeaderText = "pvp4"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.DataPropertyName = "pvptpv"
        Me.DataGridViewTextBoxColumn50.HeaderText = "pvptpv"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        '
        'DataGridViewTextBoxColumn51
        '
        Me.DataGridViewTextBoxColumn51.DataPropertyName = "dto1"
        Me.DataGridViewTextBoxColumn51.HeaderText = "dto1"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.DataPropertyName = "dto2"
        Me.DataGridViewTextBoxColumn52.HeaderText = "dto2"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.DataPropertyName = "dto3"
        Me.DataGridViewTextBoxColumn53.HeaderText = "dto3"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.DataPropertyName = "dto4"
        Me.DataGridViewTextBoxColumn54.HeaderText = "dto4"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.DataPropertyName = "dtotpv"
        Me.DataGridViewTextBoxColumn55.HeaderText = "dtotpv"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.DataPropertyName = "ean"
        Me.DataGridViewTextBoxColumn56.HeaderText = "ean"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.DataPropertyName = "idproveedor"
        Me.DataGridViewTextBoxColumn57.HeaderText = "idproveedor"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        '
        'DataGridViewTextBoxColumn58
        '
        Me.DataGridViewTextBoxColumn58.DataPropertyName = "cantultima"
        Me.DataGridViewTextBoxColumn58.HeaderText = "cantultima"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        '
        'DataGridViewTextBoxColumn59
        '
        Me.DataGridViewTextBoxColumn59.DataPropertyName = "existencias"
        Me.DataGridViewTextBoxColumn59.HeaderText = "existencias"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        '
        'DataGridViewCheckBoxColumn14
        '
        Me.DataGridViewCheckBoxColumn14.DataPropertyName = "activarpeyme"
        Me.DataGridViewCheckBoxColumn14.HeaderText = "activarpeyme"
        Me.DataGridViewCheckBoxColumn14.Name = "DataGridViewCheckBoxColumn14"
        '
        'DataGridViewTextBoxColumn60
        '
        Me.DataGridViewTextBoxColumn60.DataPropertyName = "lote"
        Me.DataGridViewTextBoxColumn60.HeaderText = "lote"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.DataPropertyName = "unidadlote"
        Me.DataGridViewTextBoxColumn61.HeaderText = "unidadlote"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        '
        'DataGridViewCheckBoxColumn15
        '
        Me.DataGridViewCheckBoxColumn15.DataPropertyName = "controlnserie"
        Me.DataGridViewCheckBoxColumn15.HeaderText = "controlnserie"
        Me.DataGridViewCheckBoxColumn15.Name = "DataGridViewCheckBoxColumn15"
        '
        'DataGridViewCheckBoxColumn16
        '
        Me.DataGridViewCheckBoxColumn16.DataPropertyName = "controllote"
        Me.DataGridViewCheckBoxColumn16.HeaderText = "controllote"
        Me.DataGridViewCheckBoxColumn16.Name = "DataGridViewCheckBoxColumn16"
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.DataPropertyName = "diaslote"
        Me.DataGridViewTextBoxColumn62.HeaderText = "diaslote"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.DataPropertyName = "garantia"
        Me.DataGridViewTextBoxColumn63.HeaderText = "garantia"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.DataPropertyName = "fenvase"
        Me.DataGridViewTextBoxColumn64.HeaderText = "fenvase"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        '
        'DataGridViewCheckBoxColumn17
        '
        Me.DataGridViewCheckBoxColumn17.DataPropertyName = "preciotalla"
        Me.DataGridViewCheckBoxColumn17.HeaderText = "preciotalla"
        Me.DataGridViewCheckBoxColumn17.Name = "DataGridViewCheckBoxColumn17"
        '
        'DataGridViewCheckBoxColumn18
        '
        Me.DataGridViewCheckBoxColumn18.DataPropertyName = "preciocolor"
        Me.DataGridViewCheckBoxColumn18.HeaderText = "preciocolor"
        Me.DataGridViewCheckBoxColumn18.Name = "DataGridViewCheckBoxColumn18"
        '
        'DataGridViewCheckBoxColumn19
        '
        Me.DataGridViewCheckBoxColumn19.DataPropertyName = "soloweb"
        Me.DataGridViewCheckBoxColumn19.HeaderText = "soloweb"
        Me.DataGridViewCheckBoxColumn19.Name = "DataGridViewCheckBoxColumn19"
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.DataPropertyName = "www"
        Me.DataGridViewTextBoxColumn65.HeaderText = "www"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        '
        'DataGridViewCheckBoxColumn20
        '
        Me.DataGridViewCheckBoxColumn20.DataPropertyName = "ofertasn"
        Me.DataGridViewCheckBoxColumn20.HeaderText = "ofertasn"
        Me.DataGridViewCheckBoxColumn20.Name = "DataGridViewCheckBoxColumn20"
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.DataPropertyName = "pvpoferta"
        Me.DataGridViewTextBoxColumn66.HeaderText = "pvpoferta"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.DataPropertyName = "finioferta"
        Me.DataGridViewTextBoxColumn67.HeaderText = "finioferta"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.DataPropertyName = "ffinoferta"
        Me.DataGridViewTextBoxColumn68.HeaderText = "ffinoferta"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.DataPropertyName = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn69.HeaderText = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.DataPropertyName = "idseccion"
        Me.DataGridViewTextBoxColumn70.HeaderText = "idseccion"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        '
        'DataGridViewCheckBoxColumn21
        '
        Me.DataGridViewCheckBoxColumn21.DataPropertyName = "consultar"
        Me.DataGridViewCheckBoxColumn21.HeaderText = "consultar"
        Me.DataGridViewCheckBoxColumn21.Name = "DataGridViewCheckBoxColumn21"
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.DataPropertyName = "factumes"
        Me.DataGridViewTextBoxColumn71.HeaderText = "factumes"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        '
        'DataGridViewTextBoxColumn72
        '
        Me.DataGridViewTextBoxColumn72.DataPropertyName = "desdemes"
        Me.DataGridViewTextBoxColumn72.HeaderText = "desdemes"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        '
        'DataGridViewTextBoxColumn73
        '
        Me.DataGridViewTextBoxColumn73.DataPropertyName = "tasapverde"
        Me.DataGridViewTextBoxColumn73.HeaderText = "tasapverde"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        '
        'DataGridViewTextBoxColumn74
        '
        Me.DataGridViewTextBoxColumn74.DataPropertyName = "margencomercial1"
        Me.DataGridViewTextBoxColumn74.HeaderText = "margencomercial1"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.DataPropertyName = "portes"
        Me.DataGridViewTextBoxColumn75.HeaderText = "portes"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        '
        'DataGridViewTextBoxColumn76
        '
        Me.DataGridViewTextBoxColumn76.DataPropertyName = "imagen"
        Me.DataGridViewTextBoxColumn76.HeaderText = "imagen"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.DataPropertyName = "webconsulta"
        Me.DataGridViewTextBoxColumn77.HeaderText = "webconsulta"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        '
        'DataGridViewCheckBoxColumn22
        '
        Me.DataGridViewCheckBoxColumn22.DataPropertyName = "articulokit"
        Me.DataGridViewCheckBoxColumn22.HeaderText = "articulokit"
        Me.DataGridViewCheckBoxColumn22.Name = "DataGridViewCheckBoxColumn22"
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.DataPropertyName = "fultcompra"
        Me.DataGridViewTextBoxColumn78.HeaderText = "fultcompra"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.DataPropertyName = "ultcantcompra"
        Me.DataGridViewTextBoxColumn79.HeaderText = "ultcantcompra"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        '
        'DataGridViewTextBoxColumn80
        '
        Me.DataGridViewTextBoxColumn80.DataPropertyName = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn80.HeaderText = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        '
        'DataGridViewTextBoxColumn81
        '
        Me.DataGridViewTextBoxColumn81.DataPropertyName = "fultfactura"
        Me.DataGridViewTextBoxColumn81.HeaderText = "fultfactura"
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "coste"
        Me.DataGridViewTextBoxColumn82.HeaderText = "coste"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.DataPropertyName = "fecactualizado"
        Me.DataGridViewImageColumn1.HeaderText = "fecactualizado"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn83
        '
        Me.DataGridViewTextBoxColumn83.DataPropertyName = "iddisponibilidad"
        Me.DataGridViewTextBoxColumn83.HeaderText = "iddisponibilidad"
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.DataPropertyName = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn84.HeaderText = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        '
        'DataGridViewTextBoxColumn85
        '
        Me.DataGridViewTextBoxColumn85.DataPropertyName = "idusuario"
        Me.DataGridViewTextBoxColumn85.HeaderText = "idusuario"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        '
        'DataGridViewTextBoxColumn86
        '
        Me.DataGridViewTextBoxColumn86.DataPropertyName = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn86.HeaderText = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        '
        'DataGridViewTextBoxColumn87
        '
        Me.DataGridViewTextBoxColumn87.DataPropertyName = "margencomercial2"
        Me.DataGridViewTextBoxColumn87.HeaderText = "margencomercial2"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.DataPropertyName = "margencomercial3"
        Me.DataGridViewTextBoxColumn88.HeaderText = "margencomercial3"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        '
        'DataGridViewTextBoxColumn89
        '
        Me.DataGridViewTextBoxColumn89.DataPropertyName = "margencomercial4"
        Me.DataGridViewTextBoxColumn89.HeaderText = "margencomercial4"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        '
        'DataGridViewTextBoxColumn90
        '
        Me.DataGridViewTextBoxColumn90.DataPropertyName = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn90.HeaderText = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.DataPropertyName = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn91.HeaderText = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        '
        'DataGridViewTextBoxColumn92
        '
        Me.DataGridViewTextBoxColumn92.DataPropertyName = "isbn"
        Me.DataGridViewTextBoxColumn92.HeaderText = "isbn"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.DataPropertyName = "idplaca"
        Me.DataGridViewTextBoxColumn93.HeaderText = "idplaca"
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        '
        'DataGridViewTextBoxColumn94
        '
        Me.DataGridViewTextBoxColumn94.DataPropertyName = "unidadesplaca"
        Me.DataGridViewTextBoxColumn94.HeaderText = "unidadesplaca"
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        '
        'DataGridViewCheckBoxColumn23
        '
        Me.DataGridViewCheckBoxColumn23.DataPropertyName = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn23.HeaderText = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn23.Name = "DataGridViewCheckBoxColumn23"
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.DataPropertyName = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn95.HeaderText = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.DataPropertyName = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn96.HeaderText = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        '
        'DataGridViewTextBoxColumn97
        '
        Me.DataGridViewTextBoxColumn97.DataPropertyName = "idacrilico"
        Me.DataGridViewTextBoxColumn97.HeaderText = "idacrilico"
        Me.DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        '
        'DataGridViewTextBoxColumn98
        '
        Me.DataGridViewTextBoxColumn98.DataPropertyName = "idserigrafia"
        Me.DataGridViewTextBoxColumn98.HeaderText = "idserigrafia"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        '
        'DataGridViewTextBoxColumn99
        '
        Me.DataGridViewTextBoxColumn99.DataPropertyName = "unidadentra"
        Me.DataGridViewTextBoxColumn99.HeaderText = "unidadentra"
        Me.DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        '
        'DataGridViewTextBoxColumn100
        '
        Me.DataGridViewTextBoxColumn100.DataPropertyName = "unidadsale"
        Me.DataGridViewTextBoxColumn100.HeaderText = "unidadsale"
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        '
        'DataGridViewTextBoxColumn101
        '
        Me.DataGridViewTextBoxColumn101.DataPropertyName = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn101.HeaderText = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.DataPropertyName = "equivalenciasale"
        Me.DataGridViewTextBoxColumn102.HeaderText = "equivalenciasale"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        '
        'DataGridViewTextBoxColumn103
        '
        Me.DataGridViewTextBoxColumn103.DataPropertyName = "bloquede"
        Me.DataGridViewTextBoxColumn103.HeaderText = "bloquede"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        '
        'DataGridViewTextBoxColumn104
        '
        Me.DataGridViewTextBoxColumn104.DataPropertyName = "preciosalida"
        Me.DataGridViewTextBoxColumn104.HeaderText = "preciosalida"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        '
        'DSArticuloEAN
        '
        Me.DSArticuloEAN.DataSetName = "DSArticuloEAN"
        Me.DSArticuloEAN.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ArticuloBindingSource1
        '
        Me.ArticuloBindingSource1.DataMember = "articulo"
        Me.ArticuloBindingSource1.DataSource = Me.DSArticuloEAN
        '
        'ArticuloTableAdapter1
        '
        Me.ArticuloTableAdapter1.ClearBeforeFill = True
        '
        'ArticuloEANDataGridView
        '
        Me.ArticuloEANDataGridView.AutoGenerateColumns = False
        Me.ArticuloEANDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticuloEANDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107, Me.DataGridViewTextBoxColumn108, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110, Me.DataGridViewTextBoxColumn111, Me.DataGridViewTextBoxColumn112, Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.DataGridViewTextBoxColumn120, Me.DataGridViewTextBoxColumn121, Me.DataGridViewCheckBoxColumn24, Me.DataGridViewTextBoxColumn122, Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn124, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewTextBoxColumn133, Me.DataGridViewTextBoxColumn134, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn136, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.DataGridViewTextBoxColumn139, Me.DataGridViewCheckBoxColumn25, Me.DataGridViewCheckBoxColumn26, Me.DataGridViewCheckBoxColumn27, Me.DataGridViewCheckBoxColumn28, Me.DataGridViewCheckBoxColumn29, Me.DataGridViewCheckBoxColumn30, Me.DataGridViewCheckBoxColumn31, Me.DataGridViewCheckBoxColumn32, Me.DataGridViewCheckBoxColumn33, Me.DataGridViewCheckBoxColumn34, Me.DataGridViewCheckBoxColumn35, Me.DataGridViewCheckBoxColumn36, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewTextBoxColumn149, Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.DataGridViewTextBoxColumn153, Me.DataGridViewTextBoxColumn154, Me.DataGridViewTextBoxColumn155, Me.DataGridViewTextBoxColumn156, Me.DataGridViewTextBoxColumn157, Me.DataGridViewTextBoxColumn158, Me.DataGridViewTextBoxColumn159, Me.DataGridViewTextBoxColumn160, Me.DataGridViewTextBoxColumn161, Me.DataGridViewTextBoxColumn162, Me.DataGridViewTextBoxColumn163, Me.DataGridViewCheckBoxColumn37, Me.DataGridViewTextBoxColumn164, Me.DataGridViewTextBoxColumn165, Me.DataGridViewCheckBoxColumn38, Me.DataGridViewCheckBoxColumn39, Me.DataGridViewTextBoxColumn166, Me.DataGridViewTextBoxColumn167, Me.DataGridViewTextBoxColumn168, Me.DataGridViewCheckBoxColumn40, Me.DataGridViewCheckBoxColumn41, Me.DataGridViewCheckBoxColumn42, Me.DataGridViewTextBoxColumn169, Me.DataGridViewCheckBoxColumn43, Me.DataGridViewTextBoxColumn170, Me.DataGridViewTextBoxColumn171, Me.DataGridViewTextBoxColumn172, Me.DataGridViewTextBoxColumn173, Me.DataGridViewTextBoxColumn174, Me.DataGridViewCheckBoxColumn44, Me.DataGridViewTextBoxColumn175, Me.DataGridViewTextBoxColumn176, Me.DataGridViewTextBoxColumn177, Me.DataGridViewTextBoxColumn178, Me.DataGridViewTextBoxColumn179, Me.DataGridViewTextBoxColumn180, Me.DataGridViewTextBoxColumn181, Me.DataGridViewCheckBoxColumn45, Me.DataGridViewTextBoxColumn182, Me.DataGridViewTextBoxColumn183, Me.DataGridViewTextBoxColumn184, Me.DataGridViewTextBoxColumn185, Me.DataGridViewTextBoxColumn186, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn187, Me.DataGridViewTextBoxColumn188, Me.DataGridViewTextBoxColumn189, Me.DataGridViewTextBoxColumn190, Me.DataGridViewTextBoxColumn191, Me.DataGridViewTextBoxColumn192, Me.DataGridViewTextBoxColumn193, Me.DataGridViewTextBoxColumn194, Me.DataGridViewTextBoxColumn195, Me.DataGridViewTextBoxColumn196, Me.DataGridViewTextBoxColumn197, Me.DataGridViewTextBoxColumn198, Me.DataGridViewCheckBoxColumn46, Me.DataGridViewTextBoxColumn199, Me.DataGridViewTextBoxColumn200, Me.DataGridViewTextBoxColumn201, Me.DataGridViewTextBoxColumn202, Me.DataGridViewTextBoxColumn203, Me.DataGridViewTextBoxColumn204, Me.DataGridViewTextBoxColumn205, Me.DataGridViewTextBoxColumn206, Me.DataGridViewTextBoxColumn207, Me.DataGridViewTextBoxColumn208})
        Me.ArticuloEANDataGridView.DataSource = Me.ArticuloBindingSource1
        Me.ArticuloEANDataGridView.Location = New System.Drawing.Point(390, 100)
        Me.ArticuloEANDataGridView.Name = "ArticuloEANDataGridView"
        Me.ArticuloEANDataGridView.Size = New System.Drawing.Size(181, 84)
        Me.ArticuloEANDataGridView.TabIndex = 0
        '
        'DataGridViewTextBoxColumn105
        '
        Me.DataGridViewTextBoxColumn105.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn105.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn106.HeaderText = "descripcion"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.DataPropertyName = "detalle"
        Me.DataGridViewTextBoxColumn107.HeaderText = "detalle"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.DataPropertyName = "codbarras"
        Me.DataGridViewTextBoxColumn108.HeaderText = "codbarras"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.DataPropertyName = "codbarrasprov"
        Me.DataGridViewTextBoxColumn109.HeaderText = "codbarrasprov"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.DataPropertyName = "ctaventas"
        Me.DataGridViewTextBoxColumn110.HeaderText = "ctaventas"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.DataPropertyName = "ctacompras"
        Me.DataGridViewTextBoxColumn111.HeaderText = "ctacompras"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        '
        'DataGridViewTextBoxColumn112
        '
        Me.DataGridViewTextBoxColumn112.DataPropertyName = "idfamilia"
        Me.DataGridViewTextBoxColumn112.HeaderText = "idfamilia"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        '
        'DataGridViewTextBoxColumn113
        '
        Me.DataGridViewTextBoxColumn113.DataPropertyName = "idmarca"
        Me.DataGridViewTextBoxColumn113.HeaderText = "idmarca"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        '
        'DataGridViewTextBoxColumn114
        '
        Me.DataGridViewTextBoxColumn114.DataPropertyName = "idmodelo"
        Me.DataGridViewTextBoxColumn114.HeaderText = "idmodelo"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        '
        'DataGridViewTextBoxColumn115
        '
        Me.DataGridViewTextBoxColumn115.DataPropertyName = "idcolor"
        Me.DataGridViewTextBoxColumn115.HeaderText = "idcolor"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        '
        'DataGridViewTextBoxColumn116
        '
        Me.DataGridViewTextBoxColumn116.DataPropertyName = "idacabado"
        Me.DataGridViewTextBoxColumn116.HeaderText = "idacabado"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.DataPropertyName = "tiposervicio"
        Me.DataGridViewTextBoxColumn117.HeaderText = "tiposervicio"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        '
        'DataGridViewTextBoxColumn118
        '
        Me.DataGridViewTextBoxColumn118.DataPropertyName = "idmateria"
        Me.DataGridViewTextBoxColumn118.HeaderText = "idmateria"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        '
        'DataGridViewTextBoxColumn119
        '
        Me.DataGridViewTextBoxColumn119.DataPropertyName = "falta"
        Me.DataGridViewTextBoxColumn119.HeaderText = "falta"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        '
        'DataGridViewTextBoxColumn120
        '
        Me.DataGridViewTextBoxColumn120.DataPropertyName = "fbaja"
        Me.DataGridViewTextBoxColumn120.HeaderText = "fbaja"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        '
        'DataGridViewTextBoxColumn121
        '
        Me.DataGridViewTextBoxColumn121.DataPropertyName = "fedicion"
        Me.DataGridViewTextBoxColumn121.HeaderText = "fedicion"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        '
        'DataGridViewCheckBoxColumn24
        '
        Me.DataGridViewCheckBoxColumn24.DataPropertyName = "ivasn"
        Me.DataGridViewCheckBoxColumn24.HeaderText = "ivasn"
        Me.DataGridViewCheckBoxColumn24.Name = "DataGridViewCheckBoxColumn24"
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.DataPropertyName = "localizacion"
        Me.DataGridViewTextBoxColumn122.HeaderText = "localizacion"
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.DataPropertyName = "unimedida"
        Me.DataGridViewTextBoxColumn123.HeaderText = "unimedida"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        '
        'DataGridViewTextBoxColumn124
        '
        Me.DataGridViewTextBoxColumn124.DataPropertyName = "peso"
        Me.DataGridViewTextBoxColumn124.HeaderText = "peso"
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        '
        'DataGridViewTextBoxColumn125
        '
        Me.DataGridViewTextBoxColumn125.DataPropertyName = "pesocaja"
        Me.DataGridViewTextBoxColumn125.HeaderText = "pesocaja"
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.DataPropertyName = "unicaja"
        Me.DataGridViewTextBoxColumn126.HeaderText = "unicaja"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        '
        'DataGridViewTextBoxColumn127
        '
        Me.DataGridViewTextBoxColumn127.DataPropertyName = "aranceles"
        Me.DataGridViewTextBoxColumn127.HeaderText = "aranceles"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.DataPropertyName = "fcaducidad"
        Me.DataGridViewTextBoxColumn128.HeaderText = "fcaducidad"
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        '
        'DataGridViewTextBoxColumn129
        '
        Me.DataGridViewTextBoxColumn129.DataPropertyName = "volumen"
        Me.DataGridViewTextBoxColumn129.HeaderText = "volumen"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.DataPropertyName = "alto"
        Me.DataGridViewTextBoxColumn130.HeaderText = "alto"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.DataPropertyName = "ancho"
        Me.DataGridViewTextBoxColumn131.HeaderText = "ancho"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.DataPropertyName = "largo"
        Me.DataGridViewTextBoxColumn132.HeaderText = "largo"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.DataPropertyName = "tara"
        Me.DataGridViewTextBoxColumn133.HeaderText = "tara"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        '
        'DataGridViewTextBoxColumn134
        '
        Me.DataGridViewTextBoxColumn134.DataPropertyName = "stockini"
        Me.DataGridViewTextBoxColumn134.HeaderText = "stockini"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        '
        'DataGridViewTextBoxColumn135
        '
        Me.DataGridViewTextBoxColumn135.DataPropertyName = "stockmini"
        Me.DataGridViewTextBoxColumn135.HeaderText = "stockmini"
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        '
        'DataGridViewTextBoxColumn136
        '
        Me.DataGridViewTextBoxColumn136.DataPropertyName = "stockmax"
        Me.DataGridViewTextBoxColumn136.HeaderText = "stockmax"
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        '
        'DataGridViewTextBoxColumn137
        '
        Me.DataGridViewTextBoxColumn137.DataPropertyName = "pendienterecibir"
        Me.DataGridViewTextBoxColumn137.HeaderText = "pendienterecibir"
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        '
        'DataGridViewTextBoxColumn138
        '
        Me.DataGridViewTextBoxColumn138.DataPropertyName = "pendienteservir"
        Me.DataGridViewTextBoxColumn138.HeaderText = "pendienteservir"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.DataPropertyName = "iva"
        Me.DataGridViewTextBoxColumn139.HeaderText = "iva"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        '
        'DataGridViewCheckBoxColumn25
        '
        Me.DataGridViewCheckBoxColumn25.DataPropertyName = "servicio"
        Me.DataGridViewCheckBoxColumn25.HeaderText = "servicio"
        Me.DataGridViewCheckBoxColumn25.Name = "DataGridViewCheckBoxColumn25"
        '
        'DataGridViewCheckBoxColumn26
        '
        Me.DataGridViewCheckBoxColumn26.DataPropertyName = "usointerno"
        Me.DataGridViewCheckBoxColumn26.HeaderText = "usointerno"
        Me.DataGridViewCheckBoxColumn26.Name = "DataGridViewCheckBoxColumn26"
        '
        'DataGridViewCheckBoxColumn27
        '
        Me.DataGridViewCheckBoxColumn27.DataPropertyName = "compuesto"
        Me.DataGridViewCheckBoxColumn27.HeaderText = "compuesto"
        Me.DataGridViewCheckBoxColumn27.Name = "DataGridViewCheckBoxColumn27"
        '
        'DataGridViewCheckBoxColumn28
        '
        Me.DataGridViewCheckBoxColumn28.DataPropertyName = "deteriorado"
        Me.DataGridViewCheckBoxColumn28.HeaderText = "deteriorado"
        Me.DataGridViewCheckBoxColumn28.Name = "DataGridViewCheckBoxColumn28"
        '
        'DataGridViewCheckBoxColumn29
        '
        Me.DataGridViewCheckBoxColumn29.DataPropertyName = "robado"
        Me.DataGridViewCheckBoxColumn29.HeaderText = "robado"
        Me.DataGridViewCheckBoxColumn29.Name = "DataGridViewCheckBoxColumn29"
        '
        'DataGridViewCheckBoxColumn30
        '
        Me.DataGridViewCheckBoxColumn30.DataPropertyName = "perdido"
        Me.DataGridViewCheckBoxColumn30.HeaderText = "perdido"
        Me.DataGridViewCheckBoxColumn30.Name = "DataGridViewCheckBoxColumn30"
        '
        'DataGridViewCheckBoxColumn31
        '
        Me.DataGridViewCheckBoxColumn31.DataPropertyName = "obsoleto"
        Me.DataGridViewCheckBoxColumn31.HeaderText = "obsoleto"
        Me.DataGridViewCheckBoxColumn31.Name = "DataGridViewCheckBoxColumn31"
        '
        'DataGridViewCheckBoxColumn32
        '
        Me.DataGridViewCheckBoxColumn32.DataPropertyName = "inventaria"
        Me.DataGridViewCheckBoxColumn32.HeaderText = "inventaria"
        Me.DataGridViewCheckBoxColumn32.Name = "DataGridViewCheckBoxColumn32"
        '
        'DataGridViewCheckBoxColumn33
        '
        Me.DataGridViewCheckBoxColumn33.DataPropertyName = "novedad"
        Me.DataGridViewCheckBoxColumn33.HeaderText = "novedad"
        Me.DataGridViewCheckBoxColumn33.Name = "DataGridViewCheckBoxColumn33"
        '
        'DataGridViewCheckBoxColumn34
        '
        Me.DataGridViewCheckBoxColumn34.DataPropertyName = "controlexistencias"
        Me.DataGridViewCheckBoxColumn34.HeaderText = "controlexistencias"
        Me.DataGridViewCheckBoxColumn34.Name = "DataGridViewCheckBoxColumn34"
        '
        'DataGridViewCheckBoxColumn35
        '
        Me.DataGridViewCheckBoxColumn35.DataPropertyName = "listar"
        Me.DataGridViewCheckBoxColumn35.HeaderText = "listar"
        Me.DataGridViewCheckBoxColumn35.Name = "DataGridViewCheckBoxColumn35"
        '
        'DataGridViewCheckBoxColumn36
        '
        Me.DataGridViewCheckBoxColumn36.DataPropertyName = "web"
        Me.DataGridViewCheckBoxColumn36.HeaderText = "web"
        Me.DataGridViewCheckBoxColumn36.Name = "DataGridViewCheckBoxColumn36"
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.DataPropertyName = "formaventa"
        Me.DataGridViewTextBoxColumn140.HeaderText = "formaventa"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.DataPropertyName = "precauciones"
        Me.DataGridViewTextBoxColumn141.HeaderText = "precauciones"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        '
        'DataGridViewTextBoxColumn142
        '
        Me.DataGridViewTextBoxColumn142.DataPropertyName = "descripcionoferta"
        Me.DataGridViewTextBoxColumn142.HeaderText = "descripcionoferta"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        '
        'DataGridViewTextBoxColumn143
        '
        Me.DataGridViewTextBoxColumn143.DataPropertyName = "tipoenvase"
        Me.DataGridViewTextBoxColumn143.HeaderText = "tipoenvase"
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        '
        'DataGridViewTextBoxColumn144
        '
        Me.DataGridViewTextBoxColumn144.DataPropertyName = "refprov"
        Me.DataGridViewTextBoxColumn144.HeaderText = "refprov"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        '
        'DataGridViewTextBoxColumn145
        '
        Me.DataGridViewTextBoxColumn145.DataPropertyName = "idautor"
        Me.DataGridViewTextBoxColumn145.HeaderText = "idautor"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        '
        'DataGridViewTextBoxColumn146
        '
        Me.DataGridViewTextBoxColumn146.DataPropertyName = "ideditorial"
        Me.DataGridViewTextBoxColumn146.HeaderText = "ideditorial"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.DataPropertyName = "idcoleccion"
        Me.DataGridViewTextBoxColumn147.HeaderText = "idcoleccion"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.DataPropertyName = "unidadvolumen"
        Me.DataGridViewTextBoxColumn148.HeaderText = "unidadvolumen"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        '
        'DataGridViewTextBoxColumn149
        '
        Me.DataGridViewTextBoxColumn149.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn149.HeaderText = "observaciones"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.DataPropertyName = "pvp1"
        Me.DataGridViewTextBoxColumn150.HeaderText = "pvp1"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        '
        'DataGridViewTextBoxColumn151
        '
        Me.DataGridViewTextBoxColumn151.DataPropertyName = "pvp2"
        Me.DataGridViewTextBoxColumn151.HeaderText = "pvp2"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        '
        'DataGridViewTextBoxColumn152
        '
        Me.DataGridViewTextBoxColumn152.DataPropertyName = "pvp3"
        Me.DataGridViewTextBoxColumn152.HeaderText = "pvp3"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        '
        'DataGridViewTextBoxColumn153
        '
        Me.DataGridViewTextBoxColumn153.DataPropertyName = "pvp4"
        Me.DataGridViewTextBoxColumn153.HeaderText = "pvp4"
        Me.DataGridViewTextBoxColumn153.Name = "DataGridViewTextBoxColumn153"
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.DataPropertyName = "pvptpv"
        Me.DataGridViewTextBoxColumn154.HeaderText = "pvptpv"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        '
        'DataGridViewTextBoxColumn155
        '
        Me.DataGridViewTextBoxColumn155.DataPropertyName = "dto1"
        Me.DataGridViewTextBoxColumn155.HeaderText = "dto1"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        '
        'DataGridViewTextBoxColumn156
        '
        Me.DataGridViewTextBoxColumn156.DataPropertyName = "dto2"
        Me.DataGridViewTextBoxColumn156.HeaderText = "dto2"
        Me.DataGridViewTextBoxColumn156.Name = "DataGridViewTextBoxColumn156"
        '
        'DataGridViewTextBoxColumn157
        '
        Me.DataGridViewTextBoxColumn157.DataPropertyName = "dto3"
        Me.DataGridViewTextBoxColumn157.HeaderText = "dto3"
        Me.DataGridViewTextBoxColumn157.Name = "DataGridViewTextBoxColumn157"
        '
        'DataGridViewTextBoxColumn158
        '
        Me.DataGridViewTextBoxColumn158.DataPropertyName = "dto4"
        Me.DataGridViewTextBoxColumn158.HeaderText = "dto4"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        '
        'DataGridViewTextBoxColumn159
        '
        Me.DataGridViewTextBoxColumn159.DataPropertyName = "dtotpv"
        Me.DataGridViewTextBoxColumn159.HeaderText = "dtotpv"
        Me.DataGridViewTextBoxColumn159.Name = "DataGridViewTextBoxColumn159"
        '
        'DataGridViewTextBoxColumn160
        '
        Me.DataGridViewTextBoxColumn160.DataPropertyName = "ean"
        Me.DataGridViewTextBoxColumn160.HeaderText = "ean"
        Me.DataGridViewTextBoxColumn160.Name = "DataGridViewTextBoxColumn160"
        '
        'DataGridViewTextBoxColumn161
        '
        Me.DataGridViewTextBoxColumn161.DataPropertyName = "idproveedor"
        Me.DataGridViewTextBoxColumn161.HeaderText = "idproveedor"
        Me.DataGridViewTextBoxColumn161.Name = "DataGridViewTextBoxColumn161"
        '
        'DataGridViewTextBoxColumn162
        '
        Me.DataGridViewTextBoxColumn162.DataPropertyName = "cantultima"
        Me.DataGridViewTextBoxColumn162.HeaderText = "cantultima"
        Me.DataGridViewTextBoxColumn162.Name = "DataGridViewTextBoxColumn162"
        '
        'DataGridViewTextBoxColumn163
        '
        Me.DataGridViewTextBoxColumn163.DataPropertyName = "existencias"
        Me.DataGridViewTextBoxColumn163.HeaderText = "existencias"
        Me.DataGridViewTextBoxColumn163.Name = "DataGridViewTextBoxColumn163"
        '
        'DataGridViewCheckBoxColumn37
        '
        Me.DataGridViewCheckBoxColumn37.DataPropertyName = "activarpeyme"
        Me.DataGridViewCheckBoxColumn37.HeaderText = "activarpeyme"
        Me.DataGridViewCheckBoxColumn37.Name = "DataGridViewCheckBoxColumn37"
        '
        'DataGridViewTextBoxColumn164
        '
        Me.DataGridViewTextBoxColumn164.DataPropertyName = "lote"
        Me.DataGridViewTextBoxColumn164.HeaderText = "lote"
        Me.DataGridViewTextBoxColumn164.Name = "DataGridViewTextBoxColumn164"
        '
        'DataGridViewTextBoxColumn165
        '
        Me.DataGridViewTextBoxColumn165.DataPropertyName = "unidadlote"
        Me.DataGridViewTextBoxColumn165.HeaderText = "unidadlote"
        Me.DataGridViewTextBoxColumn165.Name = "DataGridViewTextBoxColumn165"
        '
        'DataGridViewCheckBoxColumn38
        '
        Me.DataGridViewCheckBoxColumn38.DataPropertyName = "controlnserie"
        Me.DataGridViewCheckBoxColumn38.HeaderText = "controlnserie"
        Me.DataGridViewCheckBoxColumn38.Name = "DataGridViewCheckBoxColumn38"
        '
        'DataGridViewCheckBoxColumn39
        '
        Me.DataGridViewCheckBoxColumn39.DataPropertyName = "controllote"
        Me.DataGridViewCheckBoxColumn39.HeaderText = "controllote"
        Me.DataGridViewCheckBoxColumn39.Name = "DataGridViewCheckBoxColumn39"
        '
        'DataGridViewTextBoxColumn166
        '
        Me.DataGridViewTextBoxColumn166.DataPropertyName = "diaslote"
        Me.DataGridViewTextBoxColumn166.HeaderText = "diaslote"
        Me.DataGridViewTextBoxColumn166.Name = "DataGridViewTextBoxColumn166"
        '
        'DataGridViewTextBoxColumn167
        '
        Me.DataGridViewTextBoxColumn167.DataPropertyName = "garantia"
        Me.DataGridViewTextBoxColumn167.HeaderText = "garantia"
        Me.DataGridViewTextBoxColumn167.Name = "DataGridViewTextBoxColumn167"
        '
        'DataGridViewTextBoxColumn168
        '
        Me.DataGridViewTextBoxColumn168.DataPropertyName = "fenvase"
        Me.DataGridViewTextBoxColumn168.HeaderText = "fenvase"
        Me.DataGridViewTextBoxColumn168.Name = "DataGridViewTextBoxColumn168"
        '
        'DataGridViewCheckBoxColumn40
        '
        Me.DataGridViewCheckBoxColumn40.DataPropertyName = "preciotalla"
        Me.DataGridViewCheckBoxColumn40.HeaderText = "preciotalla"
        Me.DataGridViewCheckBoxColumn40.Name = "DataGridViewCheckBoxColumn40"
        '
        'DataGridViewCheckBoxColumn41
        '
        Me.DataGridViewCheckBoxColumn41.DataPropertyName = "preciocolor"
        Me.DataGridViewCheckBoxColumn41.HeaderText = "preciocolor"
        Me.DataGridViewCheckBoxColumn41.Name = "DataGridViewCheckBoxColumn41"
        '
        'DataGridViewCheckBoxColumn42
        '
        Me.DataGridViewCheckBoxColumn42.DataPropertyName = "soloweb"
        Me.DataGridViewCheckBoxColumn42.HeaderText = "soloweb"
        Me.DataGridViewCheckBoxColumn42.Name = "DataGridViewCheckBoxColumn42"
        '
        'DataGridViewTextBoxColumn169
        '
        Me.DataGridViewTextBoxColumn169.DataPropertyName = "www"
        Me.DataGridViewTextBoxColumn169.HeaderText = "www"
        Me.DataGridViewTextBoxColumn169.Name = "DataGridViewTextBoxColumn169"
        '
        'DataGridViewCheckBoxColumn43
        '
        Me.DataGridViewCheckBoxColumn43.DataPropertyName = "ofertasn"
        Me.DataGridViewCheckBoxColumn43.HeaderText = "ofertasn"
        Me.DataGridViewCheckBoxColumn43.Name = "DataGridViewCheckBoxColumn43"
        '
        'DataGridViewTextBoxColumn170
        '
        Me.DataGridViewTextBoxColumn170.DataPropertyName = "pvpoferta"
        Me.DataGridViewTextBoxColumn170.HeaderText = "pvpoferta"
        Me.DataGridViewTextBoxColumn170.Name = "DataGridViewTextBoxColumn170"
        '
        'DataGridViewTextBoxColumn171
        '
        Me.DataGridViewTextBoxColumn171.DataPropertyName = "finioferta"
        Me.DataGridViewTextBoxColumn171.HeaderText = "finioferta"
        Me.DataGridViewTextBoxColumn171.Name = "DataGridViewTextBoxColumn171"
        '
        'DataGridViewTextBoxColumn172
        '
        Me.DataGridViewTextBoxColumn172.DataPropertyName = "ffinoferta"
        Me.DataGridViewTextBoxColumn172.HeaderText = "ffinoferta"
        Me.DataGridViewTextBoxColumn172.Name = "DataGridViewTextBoxColumn172"
        '
        'DataGridViewTextBoxColumn173
        '
        Me.DataGridViewTextBoxColumn173.DataPropertyName = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn173.HeaderText = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn173.Name = "DataGridViewTextBoxColumn173"
        '
        'DataGridViewTextBoxColumn174
        '
        Me.DataGridViewTextBoxColumn174.DataPropertyName = "idseccion"
        Me.DataGridViewTextBoxColumn174.HeaderText = "idseccion"
        Me.DataGridViewTextBoxColumn174.Name = "DataGridViewTextBoxColumn174"
        '
        'DataGridViewCheckBoxColumn44
        '
        Me.DataGridViewCheckBoxColumn44.DataPropertyName = "consultar"
        Me.DataGridViewCheckBoxColumn44.HeaderText = "consultar"
        Me.DataGridViewCheckBoxColumn44.Name = "DataGridViewCheckBoxColumn44"
        '
        'DataGridViewTextBoxColumn175
        '
        Me.DataGridViewTextBoxColumn175.DataPropertyName = "factumes"
        Me.DataGridViewTextBoxColumn175.HeaderText = "factumes"
        Me.DataGridViewTextBoxColumn175.Name = "DataGridViewTextBoxColumn175"
        '
        'DataGridViewTextBoxColumn176
        '
        Me.DataGridViewTextBoxColumn176.DataPropertyName = "desdemes"
        Me.DataGridViewTextBoxColumn176.HeaderText = "desdemes"
        Me.DataGridViewTextBoxColumn176.Name = "DataGridViewTextBoxColumn176"
        '
        'DataGridViewTextBoxColumn177
        '
        Me.DataGridViewTextBoxColumn177.DataPropertyName = "tasapverde"
        Me.DataGridViewTextBoxColumn177.HeaderText = "tasapverde"
        Me.DataGridViewTextBoxColumn177.Name = "DataGridViewTextBoxColumn177"
        '
        'DataGridViewTextBoxColumn178
        '
        Me.DataGridViewTextBoxColumn178.DataPropertyName = "margencomercial1"
        Me.DataGridViewTextBoxColumn178.HeaderText = "margencomercial1"
        Me.DataGridViewTextBoxColumn178.Name = "DataGridViewTextBoxColumn178"
        '
        'DataGridViewTextBoxColumn179
        '
        Me.DataGridViewTextBoxColumn179.DataPropertyName = "portes"
        Me.DataGridViewTextBoxColumn179.HeaderText = "portes"
        Me.DataGridViewTextBoxColumn179.Name = "DataGridViewTextBoxColumn179"
        '
        'DataGridViewTextBoxColumn180
        '
        Me.DataGridViewTextBoxColumn180.DataPropertyName = "imagen"
        Me.DataGridViewTextBoxColumn180.HeaderText = "imagen"
        Me.DataGridViewTextBoxColumn180.Name = "DataGridViewTextBoxColumn180"
        '
        'DataGridViewTextBoxColumn181
        '
        Me.DataGridViewTextBoxColumn181.DataPropertyName = "webconsulta"
        Me.DataGridViewTextBoxColumn181.HeaderText = "webconsulta"
        Me.DataGridViewTextBoxColumn181.Name = "DataGridViewTextBoxColumn181"
        '
        'DataGridViewCheckBoxColumn45
        '
        Me.DataGridViewCheckBoxColumn45.DataPropertyName = "articulokit"
        Me.DataGridViewCheckBoxColumn45.HeaderText = "articulokit"
        Me.DataGridViewCheckBoxColumn45.Name = "DataGridViewCheckBoxColumn45"
        '
        'DataGridViewTextBoxColumn182
        '
        Me.DataGridViewTextBoxColumn182.DataPropertyName = "fultcompra"
        Me.DataGridViewTextBoxColumn182.HeaderText = "fultcompra"
        Me.DataGridViewTextBoxColumn182.Name = "DataGridViewTextBoxColumn182"
        '
        'DataGridViewTextBoxColumn183
        '
        Me.DataGridViewTextBoxColumn183.DataPropertyName = "ultcantcompra"
        Me.DataGridViewTextBoxColumn183.HeaderText = "ultcantcompra"
        Me.DataGridViewTextBoxColumn183.Name = "DataGridViewTextBoxColumn183"
        '
        'DataGridViewTextBoxColumn184
        '
        Me.DataGridViewTextBoxColumn184.DataPropertyName = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn184.HeaderText = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn184.Name = "DataGridViewTextBoxColumn184"
        '
        'DataGridViewTextBoxColumn185
        '
        Me.DataGridViewTextBoxColumn185.DataPropertyName = "fultfactura"
        Me.DataGridViewTextBoxColumn185.HeaderText = "fultfactura"
        Me.DataGridViewTextBoxColumn185.Name = "DataGridViewTextBoxColumn185"
        '
        'DataGridViewTextBoxColumn186
        '
        Me.DataGridViewTextBoxColumn186.DataPropertyName = "coste"
        Me.DataGridViewTextBoxColumn186.HeaderText = "coste"
        Me.DataGridViewTextBoxColumn186.Name = "DataGridViewTextBoxColumn186"
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.DataPropertyName = "fecactualizado"
        Me.DataGridViewImageColumn2.HeaderText = "fecactualizado"
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn187
        '
        Me.DataGridViewTextBoxColumn187.DataPropertyName = "iddisponibilidad"
        Me.DataGridViewTextBoxColumn187.HeaderText = "iddisponibilidad"
        Me.DataGridViewTextBoxColumn187.Name = "DataGridViewTextBoxColumn187"
        '
        'DataGridViewTextBoxColumn188
        '
        Me.DataGridViewTextBoxColumn188.DataPropertyName = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn188.HeaderText = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn188.Name = "DataGridViewTextBoxColumn188"
        '
        'DataGridViewTextBoxColumn189
        '
        Me.DataGridViewTextBoxColumn189.DataPropertyName = "idusuario"
        Me.DataGridViewTextBoxColumn189.HeaderText = "idusuario"
        Me.DataGridViewTextBoxColumn189.Name = "DataGridViewTextBoxColumn189"
        '
        'DataGridViewTextBoxColumn190
        '
        Me.DataGridViewTextBoxColumn190.DataPropertyName = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn190.HeaderText = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn190.Name = "DataGridViewTextBoxColumn190"
        '
        'DataGridViewTextBoxColumn191
        '
        Me.DataGridViewTextBoxColumn191.DataPropertyName = "margencomercial2"
        Me.DataGridViewTextBoxColumn191.HeaderText = "margencomercial2"
        Me.DataGridViewTextBoxColumn191.Name = "DataGridViewTextBoxColumn191"
        '
        'DataGridViewTextBoxColumn192
        '
        Me.DataGridViewTextBoxColumn192.DataPropertyName = "margencomercial3"
        Me.DataGridViewTextBoxColumn192.HeaderText = "margencomercial3"
        Me.DataGridViewTextBoxColumn192.Name = "DataGridViewTextBoxColumn192"
        '
        'DataGridViewTextBoxColumn193
        '
        Me.DataGridViewTextBoxColumn193.DataPropertyName = "margencomercial4"
        Me.DataGridViewTextBoxColumn193.HeaderText = "margencomercial4"
        Me.DataGridViewTextBoxColumn193.Name = "DataGridViewTextBoxColumn193"
        '
        'DataGridViewTextBoxColumn194
        '
        Me.DataGridViewTextBoxColumn194.DataPropertyName = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn194.HeaderText = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn194.Name = "DataGridViewTextBoxColumn194"
        '
        'DataGridViewTextBoxColumn195
        '
        Me.DataGridViewTextBoxColumn195.DataPropertyName = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn195.HeaderText = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn195.Name = "DataGridViewTextBoxColumn195"
        '
        'DataGridViewTextBoxColumn196
        '
        Me.DataGridViewTextBoxColumn196.DataPropertyName = "isbn"
        Me.DataGridViewTextBoxColumn196.HeaderText = "isbn"
        Me.DataGridViewTextBoxColumn196.Name = "DataGridViewTextBoxColumn196"
        '
        'DataGridViewTextBoxColumn197
        '
        Me.DataGridViewTextBoxColumn197.DataPropertyName = "idplaca"
        Me.DataGridViewTextBoxColumn197.HeaderText = "idplaca"
        Me.DataGridViewTextBoxColumn197.Name = "DataGridViewTextBoxColumn197"
        '
        'DataGridViewTextBoxColumn198
        '
        Me.DataGridViewTextBoxColumn198.DataPropertyName = "unidadesplaca"
        Me.DataGridViewTextBoxColumn198.HeaderText = "unidadesplaca"
        Me.DataGridViewTextBoxColumn198.Name = "DataGridViewTextBoxColumn198"
        '
        'DataGridViewCheckBoxColumn46
        '
        Me.DataGridViewCheckBoxColumn46.DataPropertyName = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn46.HeaderText = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn46.Name = "DataGridViewCheckBoxColumn46"
        '
        'DataGridViewTextBoxColumn199
        '
        Me.DataGridViewTextBoxColumn199.DataPropertyName = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn199.HeaderText = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn199.Name = "DataGridViewTextBoxColumn199"
        '
        'DataGridViewTextBoxColumn200
        '
        Me.DataGridViewTextBoxColumn200.DataPropertyName = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn200.HeaderText = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn200.Name = "DataGridViewTextBoxColumn200"
        '
        'DataGridViewTextBoxColumn201
        '
        Me.DataGridViewTextBoxColumn201.DataPropertyName = "idacrilico"
        Me.DataGridViewTextBoxColumn201.HeaderText = "idacrilico"
        Me.DataGridViewTextBoxColumn201.Name = "DataGridViewTextBoxColumn201"
        '
        'DataGridViewTextBoxColumn202
        '
        Me.DataGridViewTextBoxColumn202.DataPropertyName = "idserigrafia"
        Me.DataGridViewTextBoxColumn202.HeaderText = "idserigrafia"
        Me.DataGridViewTextBoxColumn202.Name = "DataGridViewTextBoxColumn202"
        '
        'DataGridViewTextBoxColumn203
        '
        Me.DataGridViewTextBoxColumn203.DataPropertyName = "unidadentra"
        Me.DataGridViewTextBoxColumn203.HeaderText = "unidadentra"
        Me.DataGridViewTextBoxColumn203.Name = "DataGridViewTextBoxColumn203"
        '
        'DataGridViewTextBoxColumn204
        '
        Me.DataGridViewTextBoxColumn204.DataPropertyName = "unidadsale"
        Me.DataGridViewTextBoxColumn204.HeaderText = "unidadsale"
        Me.DataGridViewTextBoxColumn204.Name = "DataGridViewTextBoxColumn204"
        '
        'DataGridViewTextBoxColumn205
        '
        Me.DataGridViewTextBoxColumn205.DataPropertyName = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn205.HeaderText = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn205.Name = "DataGridViewTextBoxColumn205"
        '
        'DataGridViewTextBoxColumn206
        '
        Me.DataGridViewTextBoxColumn206.DataPropertyName = "equivalenciasale"
        Me.DataGridViewTextBoxColumn206.HeaderText = "equivalenciasale"
        Me.DataGridViewTextBoxColumn206.Name = "DataGridViewTextBoxColumn206"
        '
        'DataGridViewTextBoxColumn207
        '
        Me.DataGridViewTextBoxColumn207.DataPropertyName = "bloquede"
        Me.DataGridViewTextBoxColumn207.HeaderText = "bloquede"
        Me.DataGridViewTextBoxColumn207.Name = "DataGridViewTextBoxColumn207"
        '
        'DataGridViewTextBoxColumn208
        '
        Me.DataGridViewTextBoxColumn208.DataPropertyName = "preciosalida"
        Me.DataGridViewTextBoxColumn208.HeaderText = "preciosalida"
        Me.DataGridViewTextBoxColumn208.Name = "DataGridViewTextBoxColumn208"
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ImporteEfectosRadTextBox)
        Me.Controls.Add(Me.ImporteEfectosLabel)
        Me.Controls.Add(Me.BorrarRadButton)
        Me.Controls.Add(Me.FacturacRadPageView)
        Me.Controls.Add(Me.ArticuloCodigoDataGridView)
        Me.Controls.Add(Me.ArticuloEANDataGridView)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(907, 300)
        CType(Me.FacturacRadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FacturacRadPageView.ResumeLayout(False)
        Me.LineasRadPageViewPage.ResumeLayout(False)
        CType(Me.FacturacRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FacturacRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factura2cBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSFactura2c, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPanel1.ResumeLayout(False)
        Me.GPanel1.PerformLayout()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factura2cBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSFactura2cRegistro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxLote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSEnvases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EfectosRadPageViewPage.ResumeLayout(False)
        CType(Me.EfectosRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EfectosRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EfectospagarBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSEfectosPagar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPanel2.ResumeLayout(False)
        Me.GPanel2.PerformLayout()
        CType(Me.EfectospagarBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSEfectosPagarRegistro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonOkEfecto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoImporte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CobrosRadPageViewPage.ResumeLayout(False)
        CType(Me.CobrosRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CobrosRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagosBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPagosDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImporteEfectosRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnvasesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloCodigoDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloEANDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
