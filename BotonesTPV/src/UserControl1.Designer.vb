<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CantidadLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TicketsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSTickets = New BotonesTPV.DSTickets()
        Me.StockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSStockMinimo = New BotonesTPV.DSStockMinimo()
        Me.CaducidadBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCaducidad = New BotonesTPV.DSCaducidad()
        Me.TicketsBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSTopVentas = New BotonesTPV.DSTopVentas()
        Me.TicketsTableAdapter = New BotonesTPV.DSTicketsTableAdapters.ticketsTableAdapter()
        Me.RadContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.VerTicketRadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.VisualizaTicketRadMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StockTableAdapter = New BotonesTPV.DSStockMinimoTableAdapters.stockTableAdapter()
        Me.TableAdapterManager = New BotonesTPV.DSStockMinimoTableAdapters.TableAdapterManager()
        Me.CaducidadTableAdapter = New BotonesTPV.DSCaducidadTableAdapters.caducidadTableAdapter()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TicketsTableAdapter1 = New BotonesTPV.DSTopVentasTableAdapters.ticketsTableAdapter()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.GeneralTabPage = New System.Windows.Forms.TabPage()
        Me.ProductoRadButton = New System.Windows.Forms.Button()
        Me.CreditoRadButton = New System.Windows.Forms.Button()
        Me.ConsumoInternoRadButton = New System.Windows.Forms.Button()
        Me.HistoricoRadButton = New System.Windows.Forms.Button()
        Me.ModificarPrecioRadButton = New System.Windows.Forms.Button()
        Me.InvitacionRadButton = New System.Windows.Forms.Button()
        Me.BonificacionRadButton = New System.Windows.Forms.Button()
        Me.AlbaranRadButton = New System.Windows.Forms.Button()
        Me.SinIVARadButton = New System.Windows.Forms.Button()
        Me.DescuentoRadButton = New System.Windows.Forms.Button()
        Me.EntregaRadButton = New System.Windows.Forms.Button()
        Me.ParkingRadButton = New System.Windows.Forms.Button()
        Me.FacturaRadButton = New System.Windows.Forms.Button()
        Me.AbrirCajonRadButton = New System.Windows.Forms.Button()
        Me.DevolucionRadButton = New System.Windows.Forms.Button()
        Me.ButtonBorrar = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ButtonComa = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button0 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TicketsTabPage = New System.Windows.Forms.TabPage()
        Me.TicketsDataGridView = New System.Windows.Forms.DataGridView()
        Me.EjercicioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdcentroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerieDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntregadoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesFPDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StockTabPage = New System.Windows.Forms.TabPage()
        Me.StockDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdcodigoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActualDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MinimoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CaducidadTabPage = New System.Windows.Forms.TabPage()
        Me.CaducidadDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdarticuloDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FecaducidadDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesArticuloDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesMarcaDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CantidadDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NombrefiscalDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopTabPage = New System.Windows.Forms.TabPage()
        Me.TopDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdarticuloDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CantidadDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.TicketsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSTickets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSStockMinimo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaducidadBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCaducidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TicketsBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSTopVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.GeneralTabPage.SuspendLayout()
        Me.TicketsTabPage.SuspendLayout()
        CType(Me.TicketsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StockTabPage.SuspendLayout()
        CType(Me.StockDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CaducidadTabPage.SuspendLayout()
        CType(Me.CaducidadDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopTabPage.SuspendLayout()
        CType(Me.TopDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CantidadLabel
        '
        Me.CantidadLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadLabel.ForeColor = System.Drawing.Color.Black
        Me.CantidadLabel.Location = New System.Drawing.Point(125, 5)
        Me.CantidadLabel.Name = "CantidadLabel"
        Me.CantidadLabel.Size = New System.Drawing.Size(159, 23)
        Me.CantidadLabel.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "CANTIDAD"
        '
        'TicketsBindingSource
        '
        Me.TicketsBindingSource.DataMember = "tickets"
        Me.TicketsBindingSource.DataSource = Me.DSTickets
        '
        'DSTickets
        '
        Me.DSTickets.DataSetName = "DSTickets"
        Me.DSTickets.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'StockBindingSource
        '
        Me.StockBindingSource.DataMember = "stock"
        Me.StockBindingSource.DataSource = Me.DSStockMinimo
        '
        'DSStockMinimo
        '
        Me.DSStockMinimo.DataSetName = "DSStockMinimo"
        Me.DSStockMinimo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CaducidadBindingSource
        '
        Me.CaducidadBindingSource.DataMember = "caducidad"
        Me.CaducidadBindingSource.DataSource = Me.DSCaducidad
        '
        'DSCaducidad
        '
        Me.DSCaducidad.DataSetName = "DSCaducidad"
        Me.DSCaducidad.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TicketsBindingSource1
        '
        Me.TicketsBindingSource1.DataMember = "tickets"
        Me.TicketsBindingSource1.DataSource = Me.DSTopVentas
        '
        'DSTopVentas
        '
        Me.DSTopVentas.DataSetName = "DSTopVentas"
        Me.DSTopVentas.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TicketsTableAdapter
        '
        Me.TicketsTableAdapter.ClearBeforeFill = True
        '
        'RadContextMenu
        '
        Me.RadContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.VerTicketRadMenuItem, Me.VisualizaTicketRadMenuItem})
        '
        'VerTicketRadMenuItem
        '
        Me.VerTicketRadMenuItem.AccessibleDescription = "Ver"
        Me.VerTicketRadMenuItem.AccessibleName = "Ver"
        Me.VerTicketRadMenuItem.AutoToolTip = True
        Me.VerTicketRadMenuItem.Name = "VerTicketRadMenuItem"
        Me.VerTicketRadMenuItem.Text = "Ver"
        Me.VerTicketRadMenuItem.ToolTipText = "Ver"
        Me.VerTicketRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'VisualizaTicketRadMenuItem
        '
        Me.VisualizaTicketRadMenuItem.AccessibleDescription = "Ticket"
        Me.VisualizaTicketRadMenuItem.AccessibleName = "Ticket"
        Me.VisualizaTicketRadMenuItem.AutoToolTip = True
        Me.VisualizaTicketRadMenuItem.Name = "VisualizaTicketRadMenuItem"
        Me.VisualizaTicketRadMenuItem.Text = "Ticket"
        Me.VisualizaTicketRadMenuItem.ToolTipText = "Ticket"
        Me.VisualizaTicketRadMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'StockTableAdapter
        '
        Me.StockTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.Connection = Nothing
        Me.TableAdapterManager.UpdateOrder = BotonesTPV.DSStockMinimoTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'CaducidadTableAdapter
        '
        Me.CaducidadTableAdapter.ClearBeforeFill = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'TicketsTableAdapter1
        '
        Me.TicketsTableAdapter1.ClearBeforeFill = True
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.GeneralTabPage)
        Me.TabControl1.Controls.Add(Me.TicketsTabPage)
        Me.TabControl1.Controls.Add(Me.StockTabPage)
        Me.TabControl1.Controls.Add(Me.CaducidadTabPage)
        Me.TabControl1.Controls.Add(Me.TopTabPage)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(583, 331)
        Me.TabControl1.TabIndex = 32
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.Controls.Add(Me.ProductoRadButton)
        Me.GeneralTabPage.Controls.Add(Me.CreditoRadButton)
        Me.GeneralTabPage.Controls.Add(Me.ConsumoInternoRadButton)
        Me.GeneralTabPage.Controls.Add(Me.HistoricoRadButton)
        Me.GeneralTabPage.Controls.Add(Me.ModificarPrecioRadButton)
        Me.GeneralTabPage.Controls.Add(Me.InvitacionRadButton)
        Me.GeneralTabPage.Controls.Add(Me.BonificacionRadButton)
        Me.GeneralTabPage.Controls.Add(Me.AlbaranRadButton)
        Me.GeneralTabPage.Controls.Add(Me.SinIVARadButton)
        Me.GeneralTabPage.Controls.Add(Me.DescuentoRadButton)
        Me.GeneralTabPage.Controls.Add(Me.EntregaRadButton)
        Me.GeneralTabPage.Controls.Add(Me.ParkingRadButton)
        Me.GeneralTabPage.Controls.Add(Me.FacturaRadButton)
        Me.GeneralTabPage.Controls.Add(Me.AbrirCajonRadButton)
        Me.GeneralTabPage.Controls.Add(Me.DevolucionRadButton)
        Me.GeneralTabPage.Controls.Add(Me.ButtonBorrar)
        Me.GeneralTabPage.Controls.Add(Me.Button9)
        Me.GeneralTabPage.Controls.Add(Me.Button6)
        Me.GeneralTabPage.Controls.Add(Me.Button3)
        Me.GeneralTabPage.Controls.Add(Me.ButtonComa)
        Me.GeneralTabPage.Controls.Add(Me.Button8)
        Me.GeneralTabPage.Controls.Add(Me.Button5)
        Me.GeneralTabPage.Controls.Add(Me.Button2)
        Me.GeneralTabPage.Controls.Add(Me.Button0)
        Me.GeneralTabPage.Controls.Add(Me.Button7)
        Me.GeneralTabPage.Controls.Add(Me.Button4)
        Me.GeneralTabPage.Controls.Add(Me.Button1)
        Me.GeneralTabPage.Controls.Add(Me.CantidadLabel)
        Me.GeneralTabPage.Controls.Add(Me.Label1)
        Me.GeneralTabPage.Location = New System.Drawing.Point(4, 4)
        Me.GeneralTabPage.Name = "GeneralTabPage"
        Me.GeneralTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTabPage.Size = New System.Drawing.Size(575, 305)
        Me.GeneralTabPage.TabIndex = 0
        Me.GeneralTabPage.Text = "General"
        Me.GeneralTabPage.UseVisualStyleBackColor = True
        '
        'ProductoRadButton
        '
        Me.ProductoRadButton.FlatAppearance.BorderSize = 0
        Me.ProductoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ProductoRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductoRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ProductoRadButton.Image = CType(resources.GetObject("ProductoRadButton.Image"), System.Drawing.Image)
        Me.ProductoRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ProductoRadButton.Location = New System.Drawing.Point(479, 242)
        Me.ProductoRadButton.Name = "ProductoRadButton"
        Me.ProductoRadButton.Size = New System.Drawing.Size(90, 53)
        Me.ProductoRadButton.TabIndex = 47
        Me.ProductoRadButton.Text = "Artículos"
        Me.ProductoRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ProductoRadButton.UseVisualStyleBackColor = True
        '
        'CreditoRadButton
        '
        Me.CreditoRadButton.FlatAppearance.BorderSize = 0
        Me.CreditoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CreditoRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreditoRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.CreditoRadButton.Image = CType(resources.GetObject("CreditoRadButton.Image"), System.Drawing.Image)
        Me.CreditoRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CreditoRadButton.Location = New System.Drawing.Point(388, 242)
        Me.CreditoRadButton.Name = "CreditoRadButton"
        Me.CreditoRadButton.Size = New System.Drawing.Size(90, 53)
        Me.CreditoRadButton.TabIndex = 46
        Me.CreditoRadButton.Text = "Credito"
        Me.CreditoRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CreditoRadButton.UseVisualStyleBackColor = True
        '
        'ConsumoInternoRadButton
        '
        Me.ConsumoInternoRadButton.FlatAppearance.BorderSize = 0
        Me.ConsumoInternoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConsumoInternoRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConsumoInternoRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ConsumoInternoRadButton.Image = CType(resources.GetObject("ConsumoInternoRadButton.Image"), System.Drawing.Image)
        Me.ConsumoInternoRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ConsumoInternoRadButton.Location = New System.Drawing.Point(298, 242)
        Me.ConsumoInternoRadButton.Name = "ConsumoInternoRadButton"
        Me.ConsumoInternoRadButton.Size = New System.Drawing.Size(90, 53)
        Me.ConsumoInternoRadButton.TabIndex = 45
        Me.ConsumoInternoRadButton.Text = "Consumo"
        Me.ConsumoInternoRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ConsumoInternoRadButton.UseVisualStyleBackColor = True
        '
        'HistoricoRadButton
        '
        Me.HistoricoRadButton.FlatAppearance.BorderSize = 0
        Me.HistoricoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HistoricoRadButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.HistoricoRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.HistoricoRadButton.Image = CType(resources.GetObject("HistoricoRadButton.Image"), System.Drawing.Image)
        Me.HistoricoRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.HistoricoRadButton.Location = New System.Drawing.Point(478, 184)
        Me.HistoricoRadButton.Name = "HistoricoRadButton"
        Me.HistoricoRadButton.Size = New System.Drawing.Size(90, 53)
        Me.HistoricoRadButton.TabIndex = 44
        Me.HistoricoRadButton.Text = "Cierre Ciego"
        Me.HistoricoRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HistoricoRadButton.UseVisualStyleBackColor = True
        '
        'ModificarPrecioRadButton
        '
        Me.ModificarPrecioRadButton.FlatAppearance.BorderSize = 0
        Me.ModificarPrecioRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ModificarPrecioRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold)
        Me.ModificarPrecioRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ModificarPrecioRadButton.Image = CType(resources.GetObject("ModificarPrecioRadButton.Image"), System.Drawing.Image)
        Me.ModificarPrecioRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ModificarPrecioRadButton.Location = New System.Drawing.Point(388, 183)
        Me.ModificarPrecioRadButton.Name = "ModificarPrecioRadButton"
        Me.ModificarPrecioRadButton.Size = New System.Drawing.Size(90, 53)
        Me.ModificarPrecioRadButton.TabIndex = 43
        Me.ModificarPrecioRadButton.Text = "Ajustes"
        Me.ModificarPrecioRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ModificarPrecioRadButton.UseVisualStyleBackColor = True
        '
        'InvitacionRadButton
        '
        Me.InvitacionRadButton.FlatAppearance.BorderSize = 0
        Me.InvitacionRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InvitacionRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvitacionRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.InvitacionRadButton.Image = CType(resources.GetObject("InvitacionRadButton.Image"), System.Drawing.Image)
        Me.InvitacionRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.InvitacionRadButton.Location = New System.Drawing.Point(298, 183)
        Me.InvitacionRadButton.Name = "InvitacionRadButton"
        Me.InvitacionRadButton.Size = New System.Drawing.Size(90, 53)
        Me.InvitacionRadButton.TabIndex = 42
        Me.InvitacionRadButton.Text = "Invitación"
        Me.InvitacionRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.InvitacionRadButton.UseVisualStyleBackColor = True
        '
        'BonificacionRadButton
        '
        Me.BonificacionRadButton.FlatAppearance.BorderSize = 0
        Me.BonificacionRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BonificacionRadButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BonificacionRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.BonificacionRadButton.Image = CType(resources.GetObject("BonificacionRadButton.Image"), System.Drawing.Image)
        Me.BonificacionRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BonificacionRadButton.Location = New System.Drawing.Point(478, 125)
        Me.BonificacionRadButton.Name = "BonificacionRadButton"
        Me.BonificacionRadButton.Size = New System.Drawing.Size(90, 53)
        Me.BonificacionRadButton.TabIndex = 41
        Me.BonificacionRadButton.Text = "Bonificación"
        Me.BonificacionRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BonificacionRadButton.UseVisualStyleBackColor = True
        '
        'AlbaranRadButton
        '
        Me.AlbaranRadButton.FlatAppearance.BorderSize = 0
        Me.AlbaranRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AlbaranRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlbaranRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.AlbaranRadButton.Image = CType(resources.GetObject("AlbaranRadButton.Image"), System.Drawing.Image)
        Me.AlbaranRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AlbaranRadButton.Location = New System.Drawing.Point(388, 124)
        Me.AlbaranRadButton.Name = "AlbaranRadButton"
        Me.AlbaranRadButton.Size = New System.Drawing.Size(90, 53)
        Me.AlbaranRadButton.TabIndex = 40
        Me.AlbaranRadButton.Text = "Vales"
        Me.AlbaranRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AlbaranRadButton.UseVisualStyleBackColor = True
        '
        'SinIVARadButton
        '
        Me.SinIVARadButton.FlatAppearance.BorderSize = 0
        Me.SinIVARadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SinIVARadButton.Font = New System.Drawing.Font("Segoe UI", 7.25!, System.Drawing.FontStyle.Bold)
        Me.SinIVARadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.SinIVARadButton.Image = CType(resources.GetObject("SinIVARadButton.Image"), System.Drawing.Image)
        Me.SinIVARadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SinIVARadButton.Location = New System.Drawing.Point(298, 124)
        Me.SinIVARadButton.Name = "SinIVARadButton"
        Me.SinIVARadButton.Size = New System.Drawing.Size(90, 53)
        Me.SinIVARadButton.TabIndex = 39
        Me.SinIVARadButton.Text = "Dividir Ticket"
        Me.SinIVARadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SinIVARadButton.UseVisualStyleBackColor = True
        '
        'DescuentoRadButton
        '
        Me.DescuentoRadButton.FlatAppearance.BorderSize = 0
        Me.DescuentoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DescuentoRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescuentoRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.DescuentoRadButton.Image = CType(resources.GetObject("DescuentoRadButton.Image"), System.Drawing.Image)
        Me.DescuentoRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.DescuentoRadButton.Location = New System.Drawing.Point(478, 65)
        Me.DescuentoRadButton.Name = "DescuentoRadButton"
        Me.DescuentoRadButton.Size = New System.Drawing.Size(90, 53)
        Me.DescuentoRadButton.TabIndex = 38
        Me.DescuentoRadButton.Text = "Dto"
        Me.DescuentoRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DescuentoRadButton.UseVisualStyleBackColor = True
        '
        'EntregaRadButton
        '
        Me.EntregaRadButton.FlatAppearance.BorderSize = 0
        Me.EntregaRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EntregaRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EntregaRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.EntregaRadButton.Image = CType(resources.GetObject("EntregaRadButton.Image"), System.Drawing.Image)
        Me.EntregaRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.EntregaRadButton.Location = New System.Drawing.Point(388, 65)
        Me.EntregaRadButton.Name = "EntregaRadButton"
        Me.EntregaRadButton.Size = New System.Drawing.Size(90, 53)
        Me.EntregaRadButton.TabIndex = 37
        Me.EntregaRadButton.Text = "Entrega"
        Me.EntregaRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EntregaRadButton.UseVisualStyleBackColor = True
        '
        'ParkingRadButton
        '
        Me.ParkingRadButton.FlatAppearance.BorderSize = 0
        Me.ParkingRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ParkingRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParkingRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ParkingRadButton.Image = CType(resources.GetObject("ParkingRadButton.Image"), System.Drawing.Image)
        Me.ParkingRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ParkingRadButton.Location = New System.Drawing.Point(298, 65)
        Me.ParkingRadButton.Name = "ParkingRadButton"
        Me.ParkingRadButton.Size = New System.Drawing.Size(90, 53)
        Me.ParkingRadButton.TabIndex = 36
        Me.ParkingRadButton.Text = "Parking"
        Me.ParkingRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ParkingRadButton.UseVisualStyleBackColor = True
        '
        'FacturaRadButton
        '
        Me.FacturaRadButton.FlatAppearance.BorderSize = 0
        Me.FacturaRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FacturaRadButton.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FacturaRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.FacturaRadButton.Image = CType(resources.GetObject("FacturaRadButton.Image"), System.Drawing.Image)
        Me.FacturaRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FacturaRadButton.Location = New System.Drawing.Point(478, 6)
        Me.FacturaRadButton.Name = "FacturaRadButton"
        Me.FacturaRadButton.Size = New System.Drawing.Size(90, 53)
        Me.FacturaRadButton.TabIndex = 35
        Me.FacturaRadButton.Text = "Balanza"
        Me.FacturaRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FacturaRadButton.UseVisualStyleBackColor = True
        '
        'AbrirCajonRadButton
        '
        Me.AbrirCajonRadButton.FlatAppearance.BorderSize = 0
        Me.AbrirCajonRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AbrirCajonRadButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.AbrirCajonRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.AbrirCajonRadButton.Image = CType(resources.GetObject("AbrirCajonRadButton.Image"), System.Drawing.Image)
        Me.AbrirCajonRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AbrirCajonRadButton.Location = New System.Drawing.Point(388, 6)
        Me.AbrirCajonRadButton.Name = "AbrirCajonRadButton"
        Me.AbrirCajonRadButton.Size = New System.Drawing.Size(90, 53)
        Me.AbrirCajonRadButton.TabIndex = 34
        Me.AbrirCajonRadButton.Text = "Abrir Cajón"
        Me.AbrirCajonRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AbrirCajonRadButton.UseVisualStyleBackColor = True
        '
        'DevolucionRadButton
        '
        Me.DevolucionRadButton.FlatAppearance.BorderSize = 0
        Me.DevolucionRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DevolucionRadButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.DevolucionRadButton.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.DevolucionRadButton.Image = CType(resources.GetObject("DevolucionRadButton.Image"), System.Drawing.Image)
        Me.DevolucionRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.DevolucionRadButton.Location = New System.Drawing.Point(298, 6)
        Me.DevolucionRadButton.Name = "DevolucionRadButton"
        Me.DevolucionRadButton.Size = New System.Drawing.Size(90, 53)
        Me.DevolucionRadButton.TabIndex = 33
        Me.DevolucionRadButton.Text = "Devolución"
        Me.DevolucionRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DevolucionRadButton.UseVisualStyleBackColor = True
        '
        'ButtonBorrar
        '
        Me.ButtonBorrar.FlatAppearance.BorderSize = 0
        Me.ButtonBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonBorrar.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBorrar.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ButtonBorrar.Location = New System.Drawing.Point(202, 234)
        Me.ButtonBorrar.Name = "ButtonBorrar"
        Me.ButtonBorrar.Size = New System.Drawing.Size(90, 53)
        Me.ButtonBorrar.TabIndex = 32
        Me.ButtonBorrar.Text = "Borrar"
        Me.ButtonBorrar.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(202, 175)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(90, 53)
        Me.Button9.TabIndex = 31
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(202, 116)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 53)
        Me.Button6.TabIndex = 30
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(202, 57)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 53)
        Me.Button3.TabIndex = 29
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ButtonComa
        '
        Me.ButtonComa.FlatAppearance.BorderSize = 0
        Me.ButtonComa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonComa.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonComa.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ButtonComa.Location = New System.Drawing.Point(106, 234)
        Me.ButtonComa.Name = "ButtonComa"
        Me.ButtonComa.Size = New System.Drawing.Size(90, 53)
        Me.ButtonComa.TabIndex = 28
        Me.ButtonComa.Text = ","
        Me.ButtonComa.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(106, 175)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(90, 53)
        Me.Button8.TabIndex = 27
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(106, 116)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 53)
        Me.Button5.TabIndex = 26
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(106, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 53)
        Me.Button2.TabIndex = 25
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button0
        '
        Me.Button0.FlatAppearance.BorderSize = 0
        Me.Button0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button0.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button0.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button0.Image = CType(resources.GetObject("Button0.Image"), System.Drawing.Image)
        Me.Button0.Location = New System.Drawing.Point(10, 234)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(90, 53)
        Me.Button0.TabIndex = 24
        Me.Button0.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(10, 175)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(90, 53)
        Me.Button7.TabIndex = 23
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(10, 116)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 53)
        Me.Button4.TabIndex = 22
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(10, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 53)
        Me.Button1.TabIndex = 21
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TicketsTabPage
        '
        Me.TicketsTabPage.Controls.Add(Me.TicketsDataGridView)
        Me.TicketsTabPage.Location = New System.Drawing.Point(4, 4)
        Me.TicketsTabPage.Name = "TicketsTabPage"
        Me.TicketsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TicketsTabPage.Size = New System.Drawing.Size(575, 305)
        Me.TicketsTabPage.TabIndex = 1
        Me.TicketsTabPage.Text = "Tickets"
        Me.TicketsTabPage.UseVisualStyleBackColor = True
        '
        'TicketsDataGridView
        '
        Me.TicketsDataGridView.AllowUserToAddRows = False
        Me.TicketsDataGridView.AllowUserToDeleteRows = False
        Me.TicketsDataGridView.AutoGenerateColumns = False
        Me.TicketsDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.TicketsDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TicketsDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.TicketsDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.TicketsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TicketsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EjercicioDataGridViewTextBoxColumn, Me.IdcentroDataGridViewTextBoxColumn, Me.SerieDataGridViewTextBoxColumn, Me.NumeroDataGridViewTextBoxColumn, Me.FechaDataGridViewTextBoxColumn, Me.TotalDataGridViewTextBoxColumn, Me.EntregadoDataGridViewTextBoxColumn, Me.DesFPDataGridViewTextBoxColumn})
        Me.TicketsDataGridView.DataSource = Me.TicketsBindingSource
        Me.TicketsDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TicketsDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.TicketsDataGridView.Name = "TicketsDataGridView"
        Me.TicketsDataGridView.ReadOnly = True
        Me.TicketsDataGridView.RowHeadersVisible = False
        Me.TicketsDataGridView.RowTemplate.Height = 24
        Me.TicketsDataGridView.Size = New System.Drawing.Size(569, 299)
        Me.TicketsDataGridView.TabIndex = 2
        '
        'EjercicioDataGridViewTextBoxColumn
        '
        Me.EjercicioDataGridViewTextBoxColumn.DataPropertyName = "ejercicio"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.EjercicioDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.EjercicioDataGridViewTextBoxColumn.HeaderText = ""
        Me.EjercicioDataGridViewTextBoxColumn.Name = "EjercicioDataGridViewTextBoxColumn"
        Me.EjercicioDataGridViewTextBoxColumn.ReadOnly = True
        Me.EjercicioDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EjercicioDataGridViewTextBoxColumn.Visible = False
        Me.EjercicioDataGridViewTextBoxColumn.Width = 5
        '
        'IdcentroDataGridViewTextBoxColumn
        '
        Me.IdcentroDataGridViewTextBoxColumn.DataPropertyName = "idcentro"
        Me.IdcentroDataGridViewTextBoxColumn.HeaderText = "idcentro"
        Me.IdcentroDataGridViewTextBoxColumn.Name = "IdcentroDataGridViewTextBoxColumn"
        Me.IdcentroDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdcentroDataGridViewTextBoxColumn.Visible = False
        '
        'SerieDataGridViewTextBoxColumn
        '
        Me.SerieDataGridViewTextBoxColumn.DataPropertyName = "serie"
        Me.SerieDataGridViewTextBoxColumn.HeaderText = "serie"
        Me.SerieDataGridViewTextBoxColumn.Name = "SerieDataGridViewTextBoxColumn"
        Me.SerieDataGridViewTextBoxColumn.ReadOnly = True
        Me.SerieDataGridViewTextBoxColumn.Visible = False
        '
        'NumeroDataGridViewTextBoxColumn
        '
        Me.NumeroDataGridViewTextBoxColumn.DataPropertyName = "numero"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Format = "N0"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.NumeroDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle13
        Me.NumeroDataGridViewTextBoxColumn.HeaderText = "Tickets"
        Me.NumeroDataGridViewTextBoxColumn.Name = "NumeroDataGridViewTextBoxColumn"
        Me.NumeroDataGridViewTextBoxColumn.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'FechaDataGridViewTextBoxColumn
        '
        Me.FechaDataGridViewTextBoxColumn.DataPropertyName = "fecha"
        DataGridViewCellStyle14.Format = "G"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.FechaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.FechaDataGridViewTextBoxColumn.HeaderText = "Fecha"
        Me.FechaDataGridViewTextBoxColumn.Name = "FechaDataGridViewTextBoxColumn"
        Me.FechaDataGridViewTextBoxColumn.ReadOnly = True
        Me.FechaDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FechaDataGridViewTextBoxColumn.Width = 120
        '
        'TotalDataGridViewTextBoxColumn
        '
        Me.TotalDataGridViewTextBoxColumn.DataPropertyName = "Total"
        DataGridViewCellStyle15.Format = "C2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.TotalDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.TotalDataGridViewTextBoxColumn.HeaderText = "Total"
        Me.TotalDataGridViewTextBoxColumn.Name = "TotalDataGridViewTextBoxColumn"
        Me.TotalDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotalDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'EntregadoDataGridViewTextBoxColumn
        '
        Me.EntregadoDataGridViewTextBoxColumn.DataPropertyName = "entregado"
        Me.EntregadoDataGridViewTextBoxColumn.HeaderText = "entregado"
        Me.EntregadoDataGridViewTextBoxColumn.Name = "EntregadoDataGridViewTextBoxColumn"
        Me.EntregadoDataGridViewTextBoxColumn.ReadOnly = True
        Me.EntregadoDataGridViewTextBoxColumn.Visible = False
        '
        'DesFPDataGridViewTextBoxColumn
        '
        Me.DesFPDataGridViewTextBoxColumn.DataPropertyName = "DesFP"
        Me.DesFPDataGridViewTextBoxColumn.HeaderText = "Forma de Pago"
        Me.DesFPDataGridViewTextBoxColumn.Name = "DesFPDataGridViewTextBoxColumn"
        Me.DesFPDataGridViewTextBoxColumn.ReadOnly = True
        Me.DesFPDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DesFPDataGridViewTextBoxColumn.Width = 145
        '
        'StockTabPage
        '
        Me.StockTabPage.Controls.Add(Me.StockDataGridView)
        Me.StockTabPage.Location = New System.Drawing.Point(4, 4)
        Me.StockTabPage.Name = "StockTabPage"
        Me.StockTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.StockTabPage.Size = New System.Drawing.Size(575, 305)
        Me.StockTabPage.TabIndex = 2
        Me.StockTabPage.Text = "Stock"
        Me.StockTabPage.UseVisualStyleBackColor = True
        '
        'StockDataGridView
        '
        Me.StockDataGridView.AllowUserToAddRows = False
        Me.StockDataGridView.AllowUserToDeleteRows = False
        Me.StockDataGridView.AutoGenerateColumns = False
        Me.StockDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.StockDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StockDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.StockDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.StockDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.StockDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdcodigoDataGridViewTextBoxColumn, Me.DescripcionDataGridViewTextBoxColumn, Me.ActualDataGridViewTextBoxColumn, Me.MinimoDataGridViewTextBoxColumn})
        Me.StockDataGridView.DataSource = Me.StockBindingSource
        Me.StockDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StockDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.StockDataGridView.Name = "StockDataGridView"
        Me.StockDataGridView.ReadOnly = True
        Me.StockDataGridView.RowHeadersVisible = False
        Me.StockDataGridView.RowTemplate.Height = 24
        Me.StockDataGridView.Size = New System.Drawing.Size(569, 299)
        Me.StockDataGridView.TabIndex = 0
        '
        'IdcodigoDataGridViewTextBoxColumn
        '
        Me.IdcodigoDataGridViewTextBoxColumn.DataPropertyName = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn.HeaderText = "Código"
        Me.IdcodigoDataGridViewTextBoxColumn.Name = "IdcodigoDataGridViewTextBoxColumn"
        Me.IdcodigoDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdcodigoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DescripcionDataGridViewTextBoxColumn
        '
        Me.DescripcionDataGridViewTextBoxColumn.DataPropertyName = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn.HeaderText = "Artículo"
        Me.DescripcionDataGridViewTextBoxColumn.Name = "DescripcionDataGridViewTextBoxColumn"
        Me.DescripcionDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescripcionDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DescripcionDataGridViewTextBoxColumn.Width = 240
        '
        'ActualDataGridViewTextBoxColumn
        '
        Me.ActualDataGridViewTextBoxColumn.DataPropertyName = "actual"
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.ActualDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.ActualDataGridViewTextBoxColumn.HeaderText = "Actual"
        Me.ActualDataGridViewTextBoxColumn.Name = "ActualDataGridViewTextBoxColumn"
        Me.ActualDataGridViewTextBoxColumn.ReadOnly = True
        Me.ActualDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'MinimoDataGridViewTextBoxColumn
        '
        Me.MinimoDataGridViewTextBoxColumn.DataPropertyName = "Minimo"
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.MinimoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.MinimoDataGridViewTextBoxColumn.HeaderText = "Minimo"
        Me.MinimoDataGridViewTextBoxColumn.Name = "MinimoDataGridViewTextBoxColumn"
        Me.MinimoDataGridViewTextBoxColumn.ReadOnly = True
        Me.MinimoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'CaducidadTabPage
        '
        Me.CaducidadTabPage.Controls.Add(Me.CaducidadDataGridView)
        Me.CaducidadTabPage.Location = New System.Drawing.Point(4, 4)
        Me.CaducidadTabPage.Name = "CaducidadTabPage"
        Me.CaducidadTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.CaducidadTabPage.Size = New System.Drawing.Size(575, 305)
        Me.CaducidadTabPage.TabIndex = 3
        Me.CaducidadTabPage.Text = "Caducidad"
        Me.CaducidadTabPage.UseVisualStyleBackColor = True
        '
        'CaducidadDataGridView
        '
        Me.CaducidadDataGridView.AllowUserToAddRows = False
        Me.CaducidadDataGridView.AllowUserToDeleteRows = False
        Me.CaducidadDataGridView.AutoGenerateColumns = False
        Me.CaducidadDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.CaducidadDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CaducidadDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.CaducidadDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.CaducidadDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaducidadDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdarticuloDataGridViewTextBoxColumn2, Me.FecaducidadDataGridViewTextBoxColumn1, Me.DesArticuloDataGridViewTextBoxColumn1, Me.DesMarcaDataGridViewTextBoxColumn1, Me.CantidadDataGridViewTextBoxColumn2, Me.NombrefiscalDataGridViewTextBoxColumn1})
        Me.CaducidadDataGridView.DataSource = Me.CaducidadBindingSource
        Me.CaducidadDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaducidadDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.CaducidadDataGridView.Name = "CaducidadDataGridView"
        Me.CaducidadDataGridView.ReadOnly = True
        Me.CaducidadDataGridView.RowHeadersVisible = False
        Me.CaducidadDataGridView.RowTemplate.Height = 24
        Me.CaducidadDataGridView.Size = New System.Drawing.Size(569, 299)
        Me.CaducidadDataGridView.TabIndex = 1
        '
        'IdarticuloDataGridViewTextBoxColumn2
        '
        Me.IdarticuloDataGridViewTextBoxColumn2.DataPropertyName = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn2.HeaderText = "Código"
        Me.IdarticuloDataGridViewTextBoxColumn2.Name = "IdarticuloDataGridViewTextBoxColumn2"
        Me.IdarticuloDataGridViewTextBoxColumn2.ReadOnly = True
        Me.IdarticuloDataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.IdarticuloDataGridViewTextBoxColumn2.Visible = False
        '
        'FecaducidadDataGridViewTextBoxColumn1
        '
        Me.FecaducidadDataGridViewTextBoxColumn1.DataPropertyName = "fecaducidad"
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.FecaducidadDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.FecaducidadDataGridViewTextBoxColumn1.HeaderText = "F.Caducidad"
        Me.FecaducidadDataGridViewTextBoxColumn1.Name = "FecaducidadDataGridViewTextBoxColumn1"
        Me.FecaducidadDataGridViewTextBoxColumn1.ReadOnly = True
        Me.FecaducidadDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DesArticuloDataGridViewTextBoxColumn1
        '
        Me.DesArticuloDataGridViewTextBoxColumn1.DataPropertyName = "DesArticulo"
        Me.DesArticuloDataGridViewTextBoxColumn1.HeaderText = "Articulo"
        Me.DesArticuloDataGridViewTextBoxColumn1.Name = "DesArticuloDataGridViewTextBoxColumn1"
        Me.DesArticuloDataGridViewTextBoxColumn1.ReadOnly = True
        Me.DesArticuloDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DesArticuloDataGridViewTextBoxColumn1.Width = 150
        '
        'DesMarcaDataGridViewTextBoxColumn1
        '
        Me.DesMarcaDataGridViewTextBoxColumn1.DataPropertyName = "DesMarca"
        Me.DesMarcaDataGridViewTextBoxColumn1.HeaderText = "Marca"
        Me.DesMarcaDataGridViewTextBoxColumn1.Name = "DesMarcaDataGridViewTextBoxColumn1"
        Me.DesMarcaDataGridViewTextBoxColumn1.ReadOnly = True
        Me.DesMarcaDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'CantidadDataGridViewTextBoxColumn2
        '
        Me.CantidadDataGridViewTextBoxColumn2.DataPropertyName = "cantidad"
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.CantidadDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.CantidadDataGridViewTextBoxColumn2.HeaderText = "Cantidad"
        Me.CantidadDataGridViewTextBoxColumn2.Name = "CantidadDataGridViewTextBoxColumn2"
        Me.CantidadDataGridViewTextBoxColumn2.ReadOnly = True
        Me.CantidadDataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NombrefiscalDataGridViewTextBoxColumn1
        '
        Me.NombrefiscalDataGridViewTextBoxColumn1.DataPropertyName = "nombrefiscal"
        Me.NombrefiscalDataGridViewTextBoxColumn1.HeaderText = "Proveedor"
        Me.NombrefiscalDataGridViewTextBoxColumn1.Name = "NombrefiscalDataGridViewTextBoxColumn1"
        Me.NombrefiscalDataGridViewTextBoxColumn1.ReadOnly = True
        Me.NombrefiscalDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TopTabPage
        '
        Me.TopTabPage.Controls.Add(Me.TopDataGridView)
        Me.TopTabPage.Location = New System.Drawing.Point(4, 4)
        Me.TopTabPage.Name = "TopTabPage"
        Me.TopTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TopTabPage.Size = New System.Drawing.Size(575, 305)
        Me.TopTabPage.TabIndex = 4
        Me.TopTabPage.Text = "Top"
        Me.TopTabPage.UseVisualStyleBackColor = True
        '
        'TopDataGridView
        '
        Me.TopDataGridView.AllowUserToAddRows = False
        Me.TopDataGridView.AllowUserToDeleteRows = False
        Me.TopDataGridView.AutoGenerateColumns = False
        Me.TopDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.TopDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TopDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.TopDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.TopDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TopDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdarticuloDataGridViewTextBoxColumn1, Me.DescripcionDataGridViewTextBoxColumn1, Me.CantidadDataGridViewTextBoxColumn1})
        Me.TopDataGridView.DataSource = Me.TicketsBindingSource1
        Me.TopDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.TopDataGridView.Name = "TopDataGridView"
        Me.TopDataGridView.ReadOnly = True
        Me.TopDataGridView.RowHeadersVisible = False
        Me.TopDataGridView.RowTemplate.Height = 24
        Me.TopDataGridView.Size = New System.Drawing.Size(569, 299)
        Me.TopDataGridView.TabIndex = 0
        '
        'IdarticuloDataGridViewTextBoxColumn1
        '
        Me.IdarticuloDataGridViewTextBoxColumn1.DataPropertyName = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn1.HeaderText = "Artículo"
        Me.IdarticuloDataGridViewTextBoxColumn1.Name = "IdarticuloDataGridViewTextBoxColumn1"
        Me.IdarticuloDataGridViewTextBoxColumn1.ReadOnly = True
        Me.IdarticuloDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DescripcionDataGridViewTextBoxColumn1
        '
        Me.DescripcionDataGridViewTextBoxColumn1.DataPropertyName = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn1.HeaderText = "Descripción"
        Me.DescripcionDataGridViewTextBoxColumn1.Name = "DescripcionDataGridViewTextBoxColumn1"
        Me.DescripcionDataGridViewTextBoxColumn1.ReadOnly = True
        Me.DescripcionDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DescripcionDataGridViewTextBoxColumn1.Width = 340
        '
        'CantidadDataGridViewTextBoxColumn1
        '
        Me.CantidadDataGridViewTextBoxColumn1.DataPropertyName = "cantidad"
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.CantidadDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.CantidadDataGridViewTextBoxColumn1.HeaderText = "Cantidad"
        Me.CantidadDataGridViewTextBoxColumn1.Name = "CantidadDataGridViewTextBoxColumn1"
        Me.CantidadDataGridViewTextBoxColumn1.ReadOnly = True
        Me.CantidadDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(583, 331)
        CType(Me.TicketsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSTickets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSStockMinimo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaducidadBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCaducidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TicketsBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSTopVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.GeneralTabPage.ResumeLayout(False)
        Me.GeneralTabPage.PerformLayout()
        Me.TicketsTabPage.ResumeLayout(False)
        CType(Me.TicketsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StockTabPage.ResumeLayout(False)
        CType(Me.StockDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CaducidadTabPage.ResumeLayout(False)
        CType(Me.CaducidadDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopTabPage.ResumeLayout(False)
        CType(Me.TopDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CantidadLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DSTickets As BotonesTPV.DSTickets
    Friend WithEvents TicketsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TicketsTableAdapter As BotonesTPV.DSTicketsTableAdapters.ticketsTableAdapter
    Friend WithEvents RadContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents VerTicketRadMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents VisualizaTicketRadMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DSStockMinimo As BotonesTPV.DSStockMinimo
    Friend WithEvents StockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents StockTableAdapter As BotonesTPV.DSStockMinimoTableAdapters.stockTableAdapter
    Friend WithEvents TableAdapterManager As BotonesTPV.DSStockMinimoTableAdapters.TableAdapterManager
    Friend WithEvents DSCaducidad As BotonesTPV.DSCaducidad
    Friend WithEvents CaducidadBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CaducidadTableAdapter As BotonesTPV.DSCaducidadTableAdapters.caducidadTableAdapter
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents DSTopVentas As BotonesTPV.DSTopVentas
    Friend WithEvents TicketsBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents TicketsTableAdapter1 As BotonesTPV.DSTopVentasTableAdapters.ticketsTableAdapter
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GeneralTabPage As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ButtonComa As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button0 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TicketsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ButtonBorrar As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents FacturaRadButton As System.Windows.Forms.Button
    Friend WithEvents AbrirCajonRadButton As System.Windows.Forms.Button
    Friend WithEvents DevolucionRadButton As System.Windows.Forms.Button
    Friend WithEvents ProductoRadButton As System.Windows.Forms.Button
    Friend WithEvents CreditoRadButton As System.Windows.Forms.Button
    Friend WithEvents ConsumoInternoRadButton As System.Windows.Forms.Button
    Friend WithEvents HistoricoRadButton As System.Windows.Forms.Button
    Friend WithEvents ModificarPrecioRadButton As System.Windows.Forms.Button
    Friend WithEvents InvitacionRadButton As System.Windows.Forms.Button
    Friend WithEvents BonificacionRadButton As System.Windows.Forms.Button
    Friend WithEvents AlbaranRadButton As System.Windows.Forms.Button
    Friend WithEvents SinIVARadButton As System.Windows.Forms.Button
    Friend WithEvents DescuentoRadButton As System.Windows.Forms.Button
    Friend WithEvents EntregaRadButton As System.Windows.Forms.Button
    Friend WithEvents ParkingRadButton As System.Windows.Forms.Button
    Friend WithEvents StockTabPage As System.Windows.Forms.TabPage
    Friend WithEvents StockDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CaducidadTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents IdcodigoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActualDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MinimoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdarticuloDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CantidadDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CaducidadDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TicketsDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents EjercicioDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdcentroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerieDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EntregadoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesFPDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdarticuloDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FecaducidadDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesArticuloDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesMarcaDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CantidadDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NombrefiscalDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
