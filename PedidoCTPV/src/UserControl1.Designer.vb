Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'NOTA: el siguiente procedimiento es necesario para el Diseñador de Windows Forms
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn2 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn7 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn8 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn9 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn10 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn11 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn12 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn13 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn14 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn15 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewCheckBoxColumn2 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewCheckBoxColumn3 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewDecimalColumn16 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn17 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn18 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn19 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn20 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn21 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn22 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewCheckBoxColumn4 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewCheckBoxColumn5 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn23 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewCheckBoxColumn6 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewCheckBoxColumn7 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim GridViewDecimalColumn24 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn25 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn26 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn27 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn28 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn29 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn30 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewCheckBoxColumn8 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn
        Me.LineasRadPageView = New Telerik.WinControls.UI.RadPageView
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage
        Me.PedidoRadGridView = New Telerik.WinControls.UI.RadGridView
        Me.Pedidocompras2BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPedidoCompras2 = New PedidoCTPV.DSPedidoCompras2
        Me.GPanel1 = New TelvoVia.GPanel
        Me.LoteRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Pedidocompras2BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPedidoCompra2Registro = New PedidoCTPV.DSPedidoCompra2Registro
        Me.Label5 = New System.Windows.Forms.Label
        Me.FCaducidadRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.IVARadComboBox = New System.Windows.Forms.ComboBox
        Me.DSIva = New PedidoCTPV.DSIva
        Me.MCRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.PVPRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GBotonOk = New Telerik.WinControls.UI.RadButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoDto = New Telerik.WinControls.UI.RadTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoPrecio = New Telerik.WinControls.UI.RadTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoCantidadServidad = New Telerik.WinControls.UI.RadTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GComboboxAlmacen = New System.Windows.Forms.ComboBox
        Me.DSAlmacen = New PedidoCTPV.DSAlmacen
        Me.Label3 = New System.Windows.Forms.Label
        Me.GTexboxDescripcion = New Telerik.WinControls.UI.RadTextBox
        Me.GTexboxArticulo = New Telerik.WinControls.UI.RadTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GBotonArticulo = New Telerik.WinControls.UI.RadButton
        Me.ArticuloCodigoRadGridView = New Telerik.WinControls.UI.RadGridView
        Me.ArticuloBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticuloCodigo = New PedidoCTPV.DSArticuloCodigo
        Me.ArticuloEANRadGridView = New Telerik.WinControls.UI.RadGridView
        Me.ArticuloBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticuloEAN = New PedidoCTPV.DSArticuloEAN
        Me.BorrarRadButton = New Telerik.WinControls.UI.RadButton
        Me.AlmacenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlmacenTableAdapter = New PedidoCTPV.DSAlmacenTableAdapters.almacenTableAdapter
        Me.IvaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IvaTableAdapter = New PedidoCTPV.DSIvaTableAdapters.IvaTableAdapter
        Me.Pedidocompras2TableAdapter = New PedidoCTPV.DSPedidoCompras2TableAdapters.pedidocompras2TableAdapter
        Me.Pedidocompras2TableAdapter1 = New PedidoCTPV.DSPedidoCompra2RegistroTableAdapters.pedidocompras2TableAdapter
        Me.ArticuloTableAdapter = New PedidoCTPV.DSArticuloEANTableAdapters.articuloTableAdapter
        Me.ArticuloTableAdapter1 = New PedidoCTPV.DSArticuloCodigoTableAdapters.articuloTableAdapter
        Me.StockActualLabel = New System.Windows.Forms.Label
        Me.RadContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.NuevoRadMenuItem = New Telerik.WinControls.UI.RadMenuItem
        Me.EliminarRadMenuItem = New Telerik.WinControls.UI.RadMenuItem
        Me.IrARadMenuItem = New Telerik.WinControls.UI.RadMenuItem
        Me.UltimasVentasRadMenuItem = New Telerik.WinControls.UI.RadMenuItem
        CType(Me.LineasRadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LineasRadPageView.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.PedidoRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PedidoRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pedidocompras2BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPedidoCompras2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPanel1.SuspendLayout()
        CType(Me.LoteRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pedidocompras2BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPedidoCompra2Registro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FCaducidadRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MCRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PVPRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloCodigoRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloCodigoRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloEANRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloEANRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LineasRadPageView
        '
        Me.LineasRadPageView.Controls.Add(Me.RadPageViewPage1)
        Me.LineasRadPageView.Location = New System.Drawing.Point(0, 0)
        Me.LineasRadPageView.Name = "LineasRadPageView"
        Me.LineasRadPageView.SelectedPage = Me.RadPageViewPage1
        Me.LineasRadPageView.Size = New System.Drawing.Size(987, 330)
        Me.LineasRadPageView.TabIndex = 0
        Me.LineasRadPageView.Text = "RadPageView1"
        CType(Me.LineasRadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.PedidoRadGridView)
        Me.RadPageViewPage1.Controls.Add(Me.GPanel1)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(966, 282)
        Me.RadPageViewPage1.Text = "Líneas"
        '
        'PedidoRadGridView
        '
        Me.PedidoRadGridView.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.PedidoRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PedidoRadGridView.EnableHotTracking = False
        Me.PedidoRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PedidoRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PedidoRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PedidoRadGridView.Location = New System.Drawing.Point(0, 0)
        '
        'PedidoRadGridView
        '
        Me.PedidoRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.PedidoRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn1.EnableExpressionEditor = False
        GridViewDecimalColumn1.FieldName = "nli"
        GridViewDecimalColumn1.HeaderText = "nli"
        GridViewDecimalColumn1.IsAutoGenerated = True
        GridViewDecimalColumn1.IsVisible = False
        GridViewDecimalColumn1.Name = "nli"
        GridViewDecimalColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn1.Width = 30
        GridViewDecimalColumn2.DataType = GetType(Integer)
        GridViewDecimalColumn2.EnableExpressionEditor = False
        GridViewDecimalColumn2.FieldName = "ejercicio"
        GridViewDecimalColumn2.HeaderText = "ejercicio"
        GridViewDecimalColumn2.IsAutoGenerated = True
        GridViewDecimalColumn2.IsVisible = False
        GridViewDecimalColumn2.Name = "ejercicio"
        GridViewDecimalColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn3.DataType = GetType(Integer)
        GridViewDecimalColumn3.EnableExpressionEditor = False
        GridViewDecimalColumn3.FieldName = "idcentro"
        GridViewDecimalColumn3.HeaderText = "idcentro"
        GridViewDecimalColumn3.IsAutoGenerated = True
        GridViewDecimalColumn3.IsVisible = False
        GridViewDecimalColumn3.Name = "idcentro"
        GridViewDecimalColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn1.EnableExpressionEditor = False
        GridViewTextBoxColumn1.FieldName = "serie"
        GridViewTextBoxColumn1.HeaderText = "serie"
        GridViewTextBoxColumn1.IsAutoGenerated = True
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "serie"
        GridViewDecimalColumn4.EnableExpressionEditor = False
        GridViewDecimalColumn4.FieldName = "numero"
        GridViewDecimalColumn4.HeaderText = "numero"
        GridViewDecimalColumn4.IsAutoGenerated = True
        GridViewDecimalColumn4.IsVisible = False
        GridViewDecimalColumn4.Name = "numero"
        GridViewDecimalColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn2.EnableExpressionEditor = False
        GridViewTextBoxColumn2.FieldName = "idarticulo"
        GridViewTextBoxColumn2.HeaderText = "Artículo"
        GridViewTextBoxColumn2.IsAutoGenerated = True
        GridViewTextBoxColumn2.Name = "idarticulo"
        GridViewTextBoxColumn2.ReadOnly = True
        GridViewTextBoxColumn2.Width = 100
        GridViewTextBoxColumn3.AllowFiltering = False
        GridViewTextBoxColumn3.AllowResize = False
        GridViewTextBoxColumn3.EnableExpressionEditor = False
        GridViewTextBoxColumn3.FieldName = "nserie"
        GridViewTextBoxColumn3.HeaderText = ""
        GridViewTextBoxColumn3.IsAutoGenerated = True
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.Name = "nserie"
        GridViewTextBoxColumn3.ReadOnly = True
        GridViewTextBoxColumn3.Width = 25
        GridViewTextBoxColumn4.EnableExpressionEditor = False
        GridViewTextBoxColumn4.FieldName = "descripcion"
        GridViewTextBoxColumn4.HeaderText = "Descripción"
        GridViewTextBoxColumn4.IsAutoGenerated = True
        GridViewTextBoxColumn4.Name = "descripcion"
        GridViewTextBoxColumn4.ReadOnly = True
        GridViewTextBoxColumn4.Width = 465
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
        GridViewDecimalColumn6.Width = 70
        GridViewDecimalColumn7.DataType = GetType(Double)
        GridViewDecimalColumn7.EnableExpressionEditor = False
        GridViewDecimalColumn7.FieldName = "comision2"
        GridViewDecimalColumn7.FormatString = "{0:C4} "
        GridViewDecimalColumn7.HeaderText = "PVP"
        GridViewDecimalColumn7.Name = "comision2"
        GridViewDecimalColumn7.ReadOnly = True
        GridViewDecimalColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn8.DataType = GetType(Double)
        GridViewDecimalColumn8.EnableExpressionEditor = False
        GridViewDecimalColumn8.FieldName = "dto"
        GridViewDecimalColumn8.HeaderText = "Dto"
        GridViewDecimalColumn8.IsAutoGenerated = True
        GridViewDecimalColumn8.Name = "dto"
        GridViewDecimalColumn8.ReadOnly = True
        GridViewDecimalColumn8.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn8.Width = 40
        GridViewTextBoxColumn5.EnableExpressionEditor = False
        GridViewTextBoxColumn5.FieldName = "DesIva"
        GridViewTextBoxColumn5.HeaderText = "Iva"
        GridViewTextBoxColumn5.Name = "DesIva"
        GridViewTextBoxColumn5.ReadOnly = True
        GridViewTextBoxColumn5.Width = 60
        GridViewDecimalColumn9.DataType = GetType(Double)
        GridViewDecimalColumn9.EnableExpressionEditor = False
        GridViewDecimalColumn9.FieldName = "Total"
        GridViewDecimalColumn9.FormatString = "{0:C2} "
        GridViewDecimalColumn9.HeaderText = "Total"
        GridViewDecimalColumn9.Name = "Total"
        GridViewDecimalColumn9.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn9.Width = 90
        GridViewDecimalColumn10.DataType = GetType(Double)
        GridViewDecimalColumn10.EnableExpressionEditor = False
        GridViewDecimalColumn10.FieldName = "peso"
        GridViewDecimalColumn10.HeaderText = "peso"
        GridViewDecimalColumn10.IsAutoGenerated = True
        GridViewDecimalColumn10.IsVisible = False
        GridViewDecimalColumn10.Name = "peso"
        GridViewDecimalColumn10.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn11.DataType = GetType(Integer)
        GridViewDecimalColumn11.EnableExpressionEditor = False
        GridViewDecimalColumn11.FieldName = "cajas"
        GridViewDecimalColumn11.HeaderText = "cajas"
        GridViewDecimalColumn11.IsAutoGenerated = True
        GridViewDecimalColumn11.IsVisible = False
        GridViewDecimalColumn11.Name = "cajas"
        GridViewDecimalColumn11.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn12.DataType = GetType(Integer)
        GridViewDecimalColumn12.EnableExpressionEditor = False
        GridViewDecimalColumn12.FieldName = "iva"
        GridViewDecimalColumn12.HeaderText = "iva"
        GridViewDecimalColumn12.IsAutoGenerated = True
        GridViewDecimalColumn12.IsVisible = False
        GridViewDecimalColumn12.Name = "iva"
        GridViewDecimalColumn12.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn13.DataType = GetType(Double)
        GridViewDecimalColumn13.EnableExpressionEditor = False
        GridViewDecimalColumn13.FieldName = "cantidad"
        GridViewDecimalColumn13.HeaderText = "cantidad"
        GridViewDecimalColumn13.IsAutoGenerated = True
        GridViewDecimalColumn13.IsVisible = False
        GridViewDecimalColumn13.Name = "cantidad"
        GridViewDecimalColumn13.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn14.DataType = GetType(Integer)
        GridViewDecimalColumn14.FieldName = "idpartida"
        GridViewDecimalColumn14.HeaderText = "idpartida"
        GridViewDecimalColumn14.IsVisible = False
        GridViewDecimalColumn14.Name = "idpartida"
        GridViewDecimalColumn14.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.PedidoRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn1, GridViewDecimalColumn2, GridViewDecimalColumn3, GridViewTextBoxColumn1, GridViewDecimalColumn4, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewDecimalColumn5, GridViewDecimalColumn6, GridViewDecimalColumn7, GridViewDecimalColumn8, GridViewTextBoxColumn5, GridViewDecimalColumn9, GridViewDecimalColumn10, GridViewDecimalColumn11, GridViewDecimalColumn12, GridViewDecimalColumn13, GridViewDecimalColumn14})
        Me.PedidoRadGridView.MasterTemplate.DataSource = Me.Pedidocompras2BindingSource
        Me.PedidoRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.PedidoRadGridView.MasterTemplate.EnableGrouping = False
        Me.PedidoRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.PedidoRadGridView.Name = "PedidoRadGridView"
        Me.PedidoRadGridView.ReadOnly = True
        Me.PedidoRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PedidoRadGridView.ShowGroupPanel = False
        Me.PedidoRadGridView.Size = New System.Drawing.Size(966, 224)
        Me.PedidoRadGridView.TabIndex = 0
        Me.PedidoRadGridView.Text = "RadGridView1"
        '
        'Pedidocompras2BindingSource
        '
        Me.Pedidocompras2BindingSource.DataMember = "pedidocompras2"
        Me.Pedidocompras2BindingSource.DataSource = Me.DSPedidoCompras2
        '
        'DSPedidoCompras2
        '
        Me.DSPedidoCompras2.DataSetName = "DSPedidoCompras2"
        Me.DSPedidoCompras2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GPanel1
        '
        Me.GPanel1.AutoScroll = True
        Me.GPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GPanel1.Border = True
        Me.GPanel1.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.GPanel1.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.GPanel1.Controls.Add(Me.LoteRadTextBox)
        Me.GPanel1.Controls.Add(Me.Label5)
        Me.GPanel1.Controls.Add(Me.FCaducidadRadTextBox)
        Me.GPanel1.Controls.Add(Me.Label4)
        Me.GPanel1.Controls.Add(Me.IVARadComboBox)
        Me.GPanel1.Controls.Add(Me.MCRadTextBox)
        Me.GPanel1.Controls.Add(Me.PVPRadTextBox)
        Me.GPanel1.Controls.Add(Me.Label2)
        Me.GPanel1.Controls.Add(Me.GBotonOk)
        Me.GPanel1.Controls.Add(Me.Label12)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoDto)
        Me.GPanel1.Controls.Add(Me.Label11)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoPrecio)
        Me.GPanel1.Controls.Add(Me.Label10)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoCantidadServidad)
        Me.GPanel1.Controls.Add(Me.Label7)
        Me.GPanel1.Controls.Add(Me.Label6)
        Me.GPanel1.Controls.Add(Me.GComboboxAlmacen)
        Me.GPanel1.Controls.Add(Me.Label3)
        Me.GPanel1.Controls.Add(Me.GTexboxDescripcion)
        Me.GPanel1.Controls.Add(Me.GTexboxArticulo)
        Me.GPanel1.Controls.Add(Me.Label1)
        Me.GPanel1.Controls.Add(Me.GBotonArticulo)
        Me.GPanel1.CornerRadius = 20
        Me.GPanel1.Corners = CType(15, TelvoVia.Corner)
        Me.GPanel1.Gradient = True
        Me.GPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GPanel1.GradientOffset = 1.0!
        Me.GPanel1.GradientSize = New System.Drawing.Size(0, 0)
        Me.GPanel1.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.GPanel1.Grayscale = False
        Me.GPanel1.Image = Nothing
        Me.GPanel1.ImageAlpha = 75
        Me.GPanel1.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.GPanel1.ImagePosition = TelvoVia.ImagePosition.Left
        Me.GPanel1.ImageSize = New System.Drawing.Size(48, 48)
        Me.GPanel1.Location = New System.Drawing.Point(-3, 226)
        Me.GPanel1.Name = "GPanel1"
        Me.GPanel1.Rounded = True
        Me.GPanel1.Size = New System.Drawing.Size(969, 55)
        Me.GPanel1.TabIndex = 1
        '
        'LoteRadTextBox
        '
        Me.LoteRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "idarticulo2", True))
        Me.LoteRadTextBox.Location = New System.Drawing.Point(328, 25)
        Me.LoteRadTextBox.Name = "LoteRadTextBox"
        Me.LoteRadTextBox.NullText = "Lote"
        Me.LoteRadTextBox.Size = New System.Drawing.Size(75, 20)
        Me.LoteRadTextBox.TabIndex = 2
        Me.LoteRadTextBox.TabStop = False
        '
        'Pedidocompras2BindingSource1
        '
        Me.Pedidocompras2BindingSource1.DataMember = "pedidocompras2"
        Me.Pedidocompras2BindingSource1.DataSource = Me.DSPedidoCompra2Registro
        '
        'DSPedidoCompra2Registro
        '
        Me.DSPedidoCompra2Registro.DataSetName = "DSPedidoCompra2Registro"
        Me.DSPedidoCompra2Registro.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(333, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Lote"
        '
        'FCaducidadRadTextBox
        '
        Me.FCaducidadRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "nserie", True))
        Me.FCaducidadRadTextBox.Location = New System.Drawing.Point(411, 25)
        Me.FCaducidadRadTextBox.Name = "FCaducidadRadTextBox"
        Me.FCaducidadRadTextBox.NullText = "ddMMyy"
        Me.FCaducidadRadTextBox.Size = New System.Drawing.Size(65, 20)
        Me.FCaducidadRadTextBox.TabIndex = 3
        Me.FCaducidadRadTextBox.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(410, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "F.Caducidad"
        '
        'IVARadComboBox
        '
        Me.IVARadComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Pedidocompras2BindingSource1, "iva", True))
        ' The rates come through IvaBindingSource (table Iva of DSIva): Mono's ComboBox does not resolve
        ' "Iva.descripcion" on the DataSet itself.
        Me.IVARadComboBox.DataSource = Me.IvaBindingSource
        Me.IVARadComboBox.DisplayMember = "descripcion"
        Me.IVARadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IVARadComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.IVARadComboBox.FormattingEnabled = True
        Me.IVARadComboBox.Location = New System.Drawing.Point(591, 26)
        Me.IVARadComboBox.Name = "IVARadComboBox"
        Me.IVARadComboBox.Size = New System.Drawing.Size(82, 21)
        Me.IVARadComboBox.TabIndex = 11
        Me.IVARadComboBox.ValueMember = "idiva"
        '
        'DSIva
        '
        Me.DSIva.DataSetName = "DSIva"
        Me.DSIva.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MCRadTextBox
        '
        Me.MCRadTextBox.Enabled = False
        Me.MCRadTextBox.Location = New System.Drawing.Point(797, 25)
        Me.MCRadTextBox.MaxLength = 15
        Me.MCRadTextBox.Name = "MCRadTextBox"
        Me.MCRadTextBox.ReadOnly = True
        Me.MCRadTextBox.Size = New System.Drawing.Size(32, 20)
        Me.MCRadTextBox.TabIndex = 7
        Me.MCRadTextBox.TabStop = False
        Me.MCRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PVPRadTextBox
        '
        Me.PVPRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "comision2", True))
        Me.PVPRadTextBox.Location = New System.Drawing.Point(832, 25)
        Me.PVPRadTextBox.MaxLength = 15
        Me.PVPRadTextBox.Name = "PVPRadTextBox"
        Me.PVPRadTextBox.NullText = "PVP"
        Me.PVPRadTextBox.Size = New System.Drawing.Size(55, 20)
        Me.PVPRadTextBox.TabIndex = 8
        Me.PVPRadTextBox.TabStop = False
        Me.PVPRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(847, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "PVP"
        '
        'GBotonOk
        '
        Me.GBotonOk.AutoSize = True
        Me.GBotonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOk.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonOk.Image = CType(ComponentResourceManager.GetObject("GBotonOk.Image"), System.Drawing.Image)
        Me.GBotonOk.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOk.Location = New System.Drawing.Point(931, 14)
        Me.GBotonOk.Name = "GBotonOk"
        Me.GBotonOk.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOk.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(897, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Dto."
        '
        'GTextBoxNumericoDto
        '
        Me.GTextBoxNumericoDto.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "dto", True))
        Me.GTextBoxNumericoDto.Location = New System.Drawing.Point(891, 25)
        Me.GTextBoxNumericoDto.MaxLength = 5
        Me.GTextBoxNumericoDto.Name = "GTextBoxNumericoDto"
        Me.GTextBoxNumericoDto.NullText = "Dto."
        Me.GTextBoxNumericoDto.Size = New System.Drawing.Size(35, 20)
        Me.GTextBoxNumericoDto.TabIndex = 9
        Me.GTextBoxNumericoDto.TabStop = False
        Me.GTextBoxNumericoDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(748, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Precio"
        '
        'GTextBoxNumericoPrecio
        '
        Me.GTextBoxNumericoPrecio.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "precio", True))
        Me.GTextBoxNumericoPrecio.Location = New System.Drawing.Point(738, 25)
        Me.GTextBoxNumericoPrecio.MaxLength = 15
        Me.GTextBoxNumericoPrecio.Name = "GTextBoxNumericoPrecio"
        Me.GTextBoxNumericoPrecio.NullText = "Precio"
        Me.GTextBoxNumericoPrecio.Size = New System.Drawing.Size(55, 20)
        Me.GTextBoxNumericoPrecio.TabIndex = 6
        Me.GTextBoxNumericoPrecio.TabStop = False
        Me.GTextBoxNumericoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(677, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Cantidad"
        '
        'GTextBoxNumericoCantidadServidad
        '
        Me.GTextBoxNumericoCantidadServidad.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "canservida", True))
        Me.GTextBoxNumericoCantidadServidad.Location = New System.Drawing.Point(679, 25)
        Me.GTextBoxNumericoCantidadServidad.MaxLength = 15
        Me.GTextBoxNumericoCantidadServidad.Name = "GTextBoxNumericoCantidadServidad"
        Me.GTextBoxNumericoCantidadServidad.NullText = "Cantidad"
        Me.GTextBoxNumericoCantidadServidad.Size = New System.Drawing.Size(55, 20)
        Me.GTextBoxNumericoCantidadServidad.TabIndex = 5
        Me.GTextBoxNumericoCantidadServidad.TabStop = False
        Me.GTextBoxNumericoCantidadServidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(617, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "I.V.A."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(504, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Almacen"
        '
        'GComboboxAlmacen
        '
        Me.GComboboxAlmacen.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Pedidocompras2BindingSource1, "idalmacen", True))
        ' The warehouses come through AlmacenBindingSource (table almacen of DSAlmacen), for the same
        ' reason as the VAT rates.
        Me.GComboboxAlmacen.DataSource = Me.AlmacenBindingSource
        Me.GComboboxAlmacen.DisplayMember = "descripcion"
        Me.GComboboxAlmacen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GComboboxAlmacen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GComboboxAlmacen.FormattingEnabled = True
        Me.GComboboxAlmacen.Location = New System.Drawing.Point(483, 27)
        Me.GComboboxAlmacen.Name = "GComboboxAlmacen"
        Me.GComboboxAlmacen.Size = New System.Drawing.Size(101, 21)
        Me.GComboboxAlmacen.TabIndex = 4
        Me.GComboboxAlmacen.ValueMember = "idalmacen"
        '
        'DSAlmacen
        '
        Me.DSAlmacen.DataSetName = "DSAlmacen"
        Me.DSAlmacen.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(195, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Descripción"
        '
        'GTexboxDescripcion
        '
        Me.GTexboxDescripcion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "descripcion", True))
        Me.GTexboxDescripcion.Location = New System.Drawing.Point(154, 25)
        Me.GTexboxDescripcion.Name = "GTexboxDescripcion"
        Me.GTexboxDescripcion.NullText = "Descripción"
        Me.GTexboxDescripcion.Size = New System.Drawing.Size(164, 20)
        Me.GTexboxDescripcion.TabIndex = 1
        Me.GTexboxDescripcion.TabStop = False
        '
        'GTexboxArticulo
        '
        Me.GTexboxArticulo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Pedidocompras2BindingSource1, "idarticulo", True))
        Me.GTexboxArticulo.Location = New System.Drawing.Point(50, 25)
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
        Me.Label1.Location = New System.Drawing.Point(66, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Artículo"
        '
        'GBotonArticulo
        '
        Me.GBotonArticulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonArticulo.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonArticulo.Image = CType(ComponentResourceManager.GetObject("GBotonArticulo.Image"), System.Drawing.Image)
        Me.GBotonArticulo.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonArticulo.Location = New System.Drawing.Point(8, 21)
        Me.GBotonArticulo.Name = "GBotonArticulo"
        Me.GBotonArticulo.Size = New System.Drawing.Size(36, 24)
        Me.GBotonArticulo.TabIndex = 23
        '
        'ArticuloCodigoRadGridView
        '
        Me.ArticuloCodigoRadGridView.Location = New System.Drawing.Point(551, 50)
        '
        'ArticuloCodigoRadGridView
        '
        Me.ArticuloCodigoRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.ArticuloCodigoRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewTextBoxColumn6.FieldName = "idcodigo"
        GridViewTextBoxColumn6.FormatString = ""
        GridViewTextBoxColumn6.HeaderText = "idcodigo"
        GridViewTextBoxColumn6.IsAutoGenerated = True
        GridViewTextBoxColumn6.Name = "idcodigo"
        GridViewTextBoxColumn7.FieldName = "descripcion"
        GridViewTextBoxColumn7.FormatString = ""
        GridViewTextBoxColumn7.HeaderText = "descripcion"
        GridViewTextBoxColumn7.IsAutoGenerated = True
        GridViewTextBoxColumn7.Name = "descripcion"
        GridViewTextBoxColumn8.FieldName = "detalle"
        GridViewTextBoxColumn8.FormatString = ""
        GridViewTextBoxColumn8.HeaderText = "detalle"
        GridViewTextBoxColumn8.IsAutoGenerated = True
        GridViewTextBoxColumn8.Name = "detalle"
        GridViewTextBoxColumn9.FieldName = "codbarras"
        GridViewTextBoxColumn9.FormatString = ""
        GridViewTextBoxColumn9.HeaderText = "codbarras"
        GridViewTextBoxColumn9.IsAutoGenerated = True
        GridViewTextBoxColumn9.Name = "codbarras"
        GridViewTextBoxColumn10.FieldName = "codbarrasprov"
        GridViewTextBoxColumn10.FormatString = ""
        GridViewTextBoxColumn10.HeaderText = "codbarrasprov"
        GridViewTextBoxColumn10.IsAutoGenerated = True
        GridViewTextBoxColumn10.Name = "codbarrasprov"
        GridViewCheckBoxColumn1.FieldName = "ivasn"
        GridViewCheckBoxColumn1.HeaderText = "ivasn"
        GridViewCheckBoxColumn1.IsAutoGenerated = True
        GridViewCheckBoxColumn1.Name = "ivasn"
        GridViewTextBoxColumn11.FieldName = "localizacion"
        GridViewTextBoxColumn11.HeaderText = "localizacion"
        GridViewTextBoxColumn11.Name = "localizacion"
        GridViewDecimalColumn15.DataType = GetType(Integer)
        GridViewDecimalColumn15.FieldName = "iva"
        GridViewDecimalColumn15.HeaderText = "iva"
        GridViewDecimalColumn15.IsAutoGenerated = True
        GridViewDecimalColumn15.Name = "iva"
        GridViewDecimalColumn15.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewCheckBoxColumn2.FieldName = "inventaria"
        GridViewCheckBoxColumn2.HeaderText = "inventaria"
        GridViewCheckBoxColumn2.IsAutoGenerated = True
        GridViewCheckBoxColumn2.Name = "inventaria"
        GridViewCheckBoxColumn3.FieldName = "controlexistencias"
        GridViewCheckBoxColumn3.HeaderText = "controlexistencias"
        GridViewCheckBoxColumn3.IsAutoGenerated = True
        GridViewCheckBoxColumn3.Name = "controlexistencias"
        GridViewDecimalColumn16.DataType = GetType(Integer)
        GridViewDecimalColumn16.FieldName = "formaventa"
        GridViewDecimalColumn16.HeaderText = "formaventa"
        GridViewDecimalColumn16.IsAutoGenerated = True
        GridViewDecimalColumn16.Name = "formaventa"
        GridViewDecimalColumn16.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn17.FieldName = "pvptpv"
        GridViewDecimalColumn17.HeaderText = "pvptpv"
        GridViewDecimalColumn17.IsAutoGenerated = True
        GridViewDecimalColumn17.Name = "pvptpv"
        GridViewDecimalColumn17.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn18.DataType = GetType(Double)
        GridViewDecimalColumn18.FieldName = "dtotpv"
        GridViewDecimalColumn18.HeaderText = "dtotpv"
        GridViewDecimalColumn18.IsAutoGenerated = True
        GridViewDecimalColumn18.Name = "dtotpv"
        GridViewDecimalColumn18.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn19.DataType = GetType(Double)
        GridViewDecimalColumn19.FieldName = "cantultima"
        GridViewDecimalColumn19.HeaderText = "cantultima"
        GridViewDecimalColumn19.IsAutoGenerated = True
        GridViewDecimalColumn19.Name = "cantultima"
        GridViewDecimalColumn19.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn20.DataType = GetType(Double)
        GridViewDecimalColumn20.FieldName = "existencias"
        GridViewDecimalColumn20.HeaderText = "existencias"
        GridViewDecimalColumn20.IsAutoGenerated = True
        GridViewDecimalColumn20.Name = "existencias"
        GridViewDecimalColumn20.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn21.FieldName = "ultpreciocompra"
        GridViewDecimalColumn21.HeaderText = "ultpreciocompra"
        GridViewDecimalColumn21.Name = "ultpreciocompra"
        GridViewDecimalColumn21.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn22.FieldName = "coste"
        GridViewDecimalColumn22.HeaderText = "coste"
        GridViewDecimalColumn22.IsVisible = False
        GridViewDecimalColumn22.Name = "coste"
        GridViewDecimalColumn22.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewCheckBoxColumn4.FieldName = "perdido"
        GridViewCheckBoxColumn4.HeaderText = "perdido"
        GridViewCheckBoxColumn4.Name = "perdido"
        Me.ArticuloCodigoRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewTextBoxColumn10, GridViewCheckBoxColumn1, GridViewTextBoxColumn11, GridViewDecimalColumn15, GridViewCheckBoxColumn2, GridViewCheckBoxColumn3, GridViewDecimalColumn16, GridViewDecimalColumn17, GridViewDecimalColumn18, GridViewDecimalColumn19, GridViewDecimalColumn20, GridViewDecimalColumn21, GridViewDecimalColumn22, GridViewCheckBoxColumn4})
        Me.ArticuloCodigoRadGridView.MasterTemplate.DataSource = Me.ArticuloBindingSource1
        Me.ArticuloCodigoRadGridView.Name = "ArticuloCodigoRadGridView"
        Me.ArticuloCodigoRadGridView.ReadOnly = True
        Me.ArticuloCodigoRadGridView.Size = New System.Drawing.Size(240, 150)
        Me.ArticuloCodigoRadGridView.TabIndex = 0
        Me.ArticuloCodigoRadGridView.Text = "RadGridView1"
        '
        'ArticuloBindingSource1
        '
        Me.ArticuloBindingSource1.DataMember = "articulo"
        Me.ArticuloBindingSource1.DataSource = Me.DSArticuloCodigo
        '
        'DSArticuloCodigo
        '
        Me.DSArticuloCodigo.DataSetName = "DSArticuloCodigo"
        Me.DSArticuloCodigo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ArticuloEANRadGridView
        '
        Me.ArticuloEANRadGridView.Location = New System.Drawing.Point(289, 48)
        '
        'ArticuloEANRadGridView
        '
        Me.ArticuloEANRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.ArticuloEANRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewTextBoxColumn12.FieldName = "idcodigo"
        GridViewTextBoxColumn12.FormatString = ""
        GridViewTextBoxColumn12.HeaderText = "idcodigo"
        GridViewTextBoxColumn12.IsAutoGenerated = True
        GridViewTextBoxColumn12.Name = "idcodigo"
        GridViewTextBoxColumn13.FieldName = "descripcion"
        GridViewTextBoxColumn13.FormatString = ""
        GridViewTextBoxColumn13.HeaderText = "descripcion"
        GridViewTextBoxColumn13.IsAutoGenerated = True
        GridViewTextBoxColumn13.Name = "descripcion"
        GridViewTextBoxColumn14.FieldName = "detalle"
        GridViewTextBoxColumn14.FormatString = ""
        GridViewTextBoxColumn14.HeaderText = "detalle"
        GridViewTextBoxColumn14.IsAutoGenerated = True
        GridViewTextBoxColumn14.Name = "detalle"
        GridViewTextBoxColumn15.FieldName = "codbarras"
        GridViewTextBoxColumn15.FormatString = ""
        GridViewTextBoxColumn15.HeaderText = "codbarras"
        GridViewTextBoxColumn15.IsAutoGenerated = True
        GridViewTextBoxColumn15.Name = "codbarras"
        GridViewTextBoxColumn16.FieldName = "codbarrasprov"
        GridViewTextBoxColumn16.FormatString = ""
        GridViewTextBoxColumn16.HeaderText = "codbarrasprov"
        GridViewTextBoxColumn16.IsAutoGenerated = True
        GridViewTextBoxColumn16.Name = "codbarrasprov"
        GridViewCheckBoxColumn5.FieldName = "ivasn"
        GridViewCheckBoxColumn5.HeaderText = "ivasn"
        GridViewCheckBoxColumn5.IsAutoGenerated = True
        GridViewCheckBoxColumn5.Name = "ivasn"
        GridViewTextBoxColumn17.FieldName = "localizacion"
        GridViewTextBoxColumn17.HeaderText = "localizacion"
        GridViewTextBoxColumn17.IsAutoGenerated = True
        GridViewTextBoxColumn17.Name = "localizacion"
        GridViewDecimalColumn23.DataType = GetType(Integer)
        GridViewDecimalColumn23.FieldName = "iva"
        GridViewDecimalColumn23.HeaderText = "iva"
        GridViewDecimalColumn23.IsAutoGenerated = True
        GridViewDecimalColumn23.Name = "iva"
        GridViewDecimalColumn23.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewCheckBoxColumn6.FieldName = "inventaria"
        GridViewCheckBoxColumn6.HeaderText = "inventaria"
        GridViewCheckBoxColumn6.IsAutoGenerated = True
        GridViewCheckBoxColumn6.Name = "inventaria"
        GridViewCheckBoxColumn7.FieldName = "controlexistencias"
        GridViewCheckBoxColumn7.HeaderText = "controlexistencias"
        GridViewCheckBoxColumn7.IsAutoGenerated = True
        GridViewCheckBoxColumn7.Name = "controlexistencias"
        GridViewDecimalColumn24.DataType = GetType(Integer)
        GridViewDecimalColumn24.FieldName = "formaventa"
        GridViewDecimalColumn24.HeaderText = "formaventa"
        GridViewDecimalColumn24.IsAutoGenerated = True
        GridViewDecimalColumn24.Name = "formaventa"
        GridViewDecimalColumn24.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn25.FieldName = "pvptpv"
        GridViewDecimalColumn25.HeaderText = "pvptpv"
        GridViewDecimalColumn25.IsAutoGenerated = True
        GridViewDecimalColumn25.Name = "pvptpv"
        GridViewDecimalColumn25.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn26.DataType = GetType(Double)
        GridViewDecimalColumn26.FieldName = "dtotpv"
        GridViewDecimalColumn26.HeaderText = "dtotpv"
        GridViewDecimalColumn26.IsAutoGenerated = True
        GridViewDecimalColumn26.Name = "dtotpv"
        GridViewDecimalColumn26.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn27.DataType = GetType(Double)
        GridViewDecimalColumn27.FieldName = "cantultima"
        GridViewDecimalColumn27.HeaderText = "cantultima"
        GridViewDecimalColumn27.IsAutoGenerated = True
        GridViewDecimalColumn27.Name = "cantultima"
        GridViewDecimalColumn27.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn28.DataType = GetType(Double)
        GridViewDecimalColumn28.FieldName = "existencias"
        GridViewDecimalColumn28.HeaderText = "existencias"
        GridViewDecimalColumn28.IsAutoGenerated = True
        GridViewDecimalColumn28.Name = "existencias"
        GridViewDecimalColumn28.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn29.FieldName = "ultpreciocompra"
        GridViewDecimalColumn29.HeaderText = "ultpreciocompra"
        GridViewDecimalColumn29.Name = "ultpreciocompra"
        GridViewDecimalColumn29.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn30.FieldName = "coste"
        GridViewDecimalColumn30.HeaderText = "coste"
        GridViewDecimalColumn30.IsVisible = False
        GridViewDecimalColumn30.Name = "coste"
        GridViewDecimalColumn30.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewCheckBoxColumn8.FieldName = "perdido"
        GridViewCheckBoxColumn8.HeaderText = "perdido"
        GridViewCheckBoxColumn8.Name = "perdido"
        Me.ArticuloEANRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn12, GridViewTextBoxColumn13, GridViewTextBoxColumn14, GridViewTextBoxColumn15, GridViewTextBoxColumn16, GridViewCheckBoxColumn5, GridViewTextBoxColumn17, GridViewDecimalColumn23, GridViewCheckBoxColumn6, GridViewCheckBoxColumn7, GridViewDecimalColumn24, GridViewDecimalColumn25, GridViewDecimalColumn26, GridViewDecimalColumn27, GridViewDecimalColumn28, GridViewDecimalColumn29, GridViewDecimalColumn30, GridViewCheckBoxColumn8})
        Me.ArticuloEANRadGridView.MasterTemplate.DataSource = Me.ArticuloBindingSource
        Me.ArticuloEANRadGridView.Name = "ArticuloEANRadGridView"
        Me.ArticuloEANRadGridView.ReadOnly = True
        Me.ArticuloEANRadGridView.Size = New System.Drawing.Size(240, 150)
        Me.ArticuloEANRadGridView.TabIndex = 0
        Me.ArticuloEANRadGridView.Text = "RadGridView1"
        '
        'ArticuloBindingSource
        '
        Me.ArticuloBindingSource.DataMember = "articulo"
        Me.ArticuloBindingSource.DataSource = Me.DSArticuloEAN
        '
        'DSArticuloEAN
        '
        Me.DSArticuloEAN.DataSetName = "DSArticuloEAN"
        Me.DSArticuloEAN.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BorrarRadButton
        '
        Me.BorrarRadButton.AutoSize = True
        Me.BorrarRadButton.Image = CType(ComponentResourceManager.GetObject("BorrarRadButton.Image"), System.Drawing.Image)
        Me.BorrarRadButton.Location = New System.Drawing.Point(410, 8)
        Me.BorrarRadButton.Name = "BorrarRadButton"
        Me.BorrarRadButton.Size = New System.Drawing.Size(91, 18)
        Me.BorrarRadButton.TabIndex = 2
        Me.BorrarRadButton.Text = "       Borrar Linea "
        Me.BorrarRadButton.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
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
        'Pedidocompras2TableAdapter
        '
        Me.Pedidocompras2TableAdapter.ClearBeforeFill = True
        '
        'Pedidocompras2TableAdapter1
        '
        Me.Pedidocompras2TableAdapter1.ClearBeforeFill = True
        '
        'ArticuloTableAdapter
        '
        Me.ArticuloTableAdapter.ClearBeforeFill = True
        '
        'ArticuloTableAdapter1
        '
        Me.ArticuloTableAdapter1.ClearBeforeFill = True
        '
        'StockActualLabel
        '
        Me.StockActualLabel.AutoSize = True
        Me.StockActualLabel.BackColor = System.Drawing.Color.PowderBlue
        Me.StockActualLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StockActualLabel.ForeColor = System.Drawing.Color.Red
        Me.StockActualLabel.Location = New System.Drawing.Point(788, 10)
        Me.StockActualLabel.Name = "StockActualLabel"
        Me.StockActualLabel.Size = New System.Drawing.Size(0, 13)
        Me.StockActualLabel.TabIndex = 0
        '
        'RadContextMenu
        '
        Me.RadContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.NuevoRadMenuItem, Me.EliminarRadMenuItem, Me.IrARadMenuItem})
        '
        'NuevoRadMenuItem
        '
        Me.NuevoRadMenuItem.AccessibleDescription = "Nuevo"
        Me.NuevoRadMenuItem.AccessibleName = "Nuevo"
        Me.NuevoRadMenuItem.Image = CType(ComponentResourceManager.GetObject("NuevoRadMenuItem.Image"), System.Drawing.Image)
        Me.NuevoRadMenuItem.Name = "NuevoRadMenuItem"
        Me.NuevoRadMenuItem.Text = "Nuevo"
        Me.NuevoRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'EliminarRadMenuItem
        '
        Me.EliminarRadMenuItem.AccessibleDescription = "Eliminar"
        Me.EliminarRadMenuItem.AccessibleName = "Eliminar"
        Me.EliminarRadMenuItem.Image = CType(ComponentResourceManager.GetObject("EliminarRadMenuItem.Image"), System.Drawing.Image)
        Me.EliminarRadMenuItem.Name = "EliminarRadMenuItem"
        Me.EliminarRadMenuItem.Text = "Eliminar"
        Me.EliminarRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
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
        Me.UltimasVentasRadMenuItem.AccessibleDescription = "Últimas Compras"
        Me.UltimasVentasRadMenuItem.AccessibleName = "Últimas Compras"
        Me.UltimasVentasRadMenuItem.Name = "UltimasVentasRadMenuItem"
        Me.UltimasVentasRadMenuItem.Text = "Últimas Compras"
        Me.UltimasVentasRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StockActualLabel)
        Me.Controls.Add(Me.BorrarRadButton)
        Me.Controls.Add(Me.LineasRadPageView)
        Me.Controls.Add(Me.ArticuloCodigoRadGridView)
        Me.Controls.Add(Me.ArticuloEANRadGridView)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(987, 333)
        CType(Me.LineasRadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LineasRadPageView.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        CType(Me.PedidoRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PedidoRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pedidocompras2BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPedidoCompras2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPanel1.ResumeLayout(False)
        Me.GPanel1.PerformLayout()
        CType(Me.LoteRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pedidocompras2BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPedidoCompra2Registro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FCaducidadRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MCRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PVPRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloCodigoRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloCodigoRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloEANRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloEANRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
