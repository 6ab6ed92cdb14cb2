Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Me.ArticulosDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdcodigoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PvptpvDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codbarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArticuloBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticulos = New ArticulosTPV.DSArticulos()
        Me.ArticulosButton = New System.Windows.Forms.Button()
        Me.AnteriorSeccionButton = New System.Windows.Forms.Button()
        Me.SiguienteSeccionButton = New System.Windows.Forms.Button()
        Me.AnteriorArticulosButton = New System.Windows.Forms.Button()
        Me.SiguienteArticulosButton = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BotonCheckCredito = New BotonCheck.BotonCheck()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BotonCheckConsumoInterno = New BotonCheck.BotonCheck()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.BotonCheckProductos = New BotonCheck.BotonCheck()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BotonCheckHistorico = New BotonCheck.BotonCheck()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BotonCheckInvitacion = New BotonCheck.BotonCheck()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BotonCheckBonificacion = New BotonCheck.BotonCheck()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BotonCheckAlbaran = New BotonCheck.BotonCheck()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BotonCheckSinIVA = New BotonCheck.BotonCheck()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BotonCheckDtoGeneral = New BotonCheck.BotonCheck()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BotonCheckEntrega = New BotonCheck.BotonCheck()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BotonCheckParking = New BotonCheck.BotonCheck()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BotonCheckFactura = New BotonCheck.BotonCheck()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BotonCheckAbrirCajon = New BotonCheck.BotonCheck()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BotonCheckDevolucion = New BotonCheck.BotonCheck()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BotonCheckDescuentoLinea = New BotonCheck.BotonCheck()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BotonCheckModificarPrecio = New BotonCheck.BotonCheck()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GComboImpresoras = New TelvoVia.GComboImpresoras()
        Me.SeccionDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdcodigoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VisiblewebDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.VisibletpvDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ImagenDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SeccionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSSeccion = New ArticulosTPV.DSSeccion()
        Me.ArticuloDataGridView = New System.Windows.Forms.DataGridView()
        Me.IdcodigoDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodbarrasDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PvptpvDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdseccionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImagenDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArticuloBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticulo = New ArticulosTPV.DSArticulo()
        Me.ArticuloTableAdapter = New ArticulosTPV.DSArticulosTableAdapters.articuloTableAdapter()
        Me.ConfigtpvBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSConfiguraTPV = New ArticulosTPV.DSConfiguraTPV()
        Me.ConfigtpvTableAdapter = New ArticulosTPV.DSConfiguraTPVTableAdapters.configtpvTableAdapter()
        Me.SeccionTableAdapter = New ArticulosTPV.DSSeccionTableAdapters.seccionTableAdapter()
        Me.ArticuloTableAdapter1 = New ArticulosTPV.DSArticuloTableAdapters.articuloTableAdapter()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TactilTabPage = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GuardarImpresoraPictureBox = New System.Windows.Forms.PictureBox()
        Me.GuardarBalanzaLabel22 = New System.Windows.Forms.Label()
        Me.GuardarBalanzaPictureBox = New System.Windows.Forms.PictureBox()
        Me.GuardarLabel19 = New System.Windows.Forms.Label()
        Me.GuardarVisorPictureBox = New System.Windows.Forms.PictureBox()
        Me.VisorCheckBox = New System.Windows.Forms.CheckBox()
        Me.BalanzaCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BalanzaPuertoComboBox = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.BalanzaConfiguracionComboBox = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.VisorPuertoComboBox = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.VisorConfiguracionComboBox = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BuscarTextBox = New System.Windows.Forms.TextBox()
        Me.ArticulosPanel = New System.Windows.Forms.Panel()
        Me.AjustesPanel = New System.Windows.Forms.Panel()
        CType(Me.ArticulosDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticulos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeccionDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeccionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSSeccion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConfigtpvBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSConfiguraTPV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TactilTabPage.SuspendLayout()
        CType(Me.GuardarImpresoraPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GuardarBalanzaPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GuardarVisorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ArticulosPanel.SuspendLayout()
        Me.AjustesPanel.SuspendLayout()
        Me.SuspendLayout()
        'ArticulosDataGridView
        Me.ArticulosDataGridView.AllowUserToAddRows = False
        Me.ArticulosDataGridView.AllowUserToDeleteRows = False
        Me.ArticulosDataGridView.AllowUserToResizeColumns = False
        Me.ArticulosDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.ArticulosDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ArticulosDataGridView.AutoGenerateColumns = False
        Me.ArticulosDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.ArticulosDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ArticulosDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.ArticulosDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticulosDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdcodigoDataGridViewTextBoxColumn, Me.DescripcionDataGridViewTextBoxColumn, Me.PvptpvDataGridViewTextBoxColumn, Me.codbarras, Me.Stock})
        Me.ArticulosDataGridView.DataSource = Me.ArticuloBindingSource
        Me.ArticulosDataGridView.Location = New System.Drawing.Point(5, 32)
        Me.ArticulosDataGridView.MultiSelect = False
        Me.ArticulosDataGridView.Name = "ArticulosDataGridView"
        Me.ArticulosDataGridView.ReadOnly = True
        Me.ArticulosDataGridView.RowHeadersVisible = False
        Me.ArticulosDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ArticulosDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ArticulosDataGridView.ShowCellErrors = False
        Me.ArticulosDataGridView.ShowCellToolTips = False
        Me.ArticulosDataGridView.ShowEditingIcon = False
        Me.ArticulosDataGridView.ShowRowErrors = False
        Me.ArticulosDataGridView.Size = New System.Drawing.Size(420, 638)
        Me.ArticulosDataGridView.TabIndex = 3
        'IdcodigoDataGridViewTextBoxColumn
        Me.IdcodigoDataGridViewTextBoxColumn.DataPropertyName = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn.HeaderText = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn.Name = "IdcodigoDataGridViewTextBoxColumn"
        Me.IdcodigoDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdcodigoDataGridViewTextBoxColumn.Visible = False
        'DescripcionDataGridViewTextBoxColumn
        Me.DescripcionDataGridViewTextBoxColumn.DataPropertyName = "descripcion"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DescripcionDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.DescripcionDataGridViewTextBoxColumn.FillWeight = 300.0!
        Me.DescripcionDataGridViewTextBoxColumn.HeaderText = "Descripción"
        Me.DescripcionDataGridViewTextBoxColumn.Name = "DescripcionDataGridViewTextBoxColumn"
        Me.DescripcionDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescripcionDataGridViewTextBoxColumn.ToolTipText = "Descripción"
        Me.DescripcionDataGridViewTextBoxColumn.Width = 290
        'PvptpvDataGridViewTextBoxColumn
        Me.PvptpvDataGridViewTextBoxColumn.DataPropertyName = "pvptpv"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.PvptpvDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.PvptpvDataGridViewTextBoxColumn.HeaderText = "PVP"
        Me.PvptpvDataGridViewTextBoxColumn.Name = "PvptpvDataGridViewTextBoxColumn"
        Me.PvptpvDataGridViewTextBoxColumn.ReadOnly = True
        Me.PvptpvDataGridViewTextBoxColumn.ToolTipText = "PVP"
        Me.PvptpvDataGridViewTextBoxColumn.Width = 60
        'codbarras
        Me.codbarras.DataPropertyName = "codbarras"
        Me.codbarras.HeaderText = "codbarras"
        Me.codbarras.Name = "codbarras"
        Me.codbarras.ReadOnly = True
        Me.codbarras.Visible = False
        'Stock
        Me.Stock.DataPropertyName = "Stock"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle4
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        Me.Stock.ToolTipText = "Stock"
        Me.Stock.Width = 50
        'ArticuloBindingSource
        Me.ArticuloBindingSource.DataMember = "articulo"
        Me.ArticuloBindingSource.DataSource = Me.DSArticulos
        'DSArticulos
        Me.DSArticulos.DataSetName = "DSArticulos"
        Me.DSArticulos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'ArticulosButton
        Me.ArticulosButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArticulosButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ArticulosButton.Image = CType(resources.GetObject("ArticulosButton.Image"), System.Drawing.Image)
        Me.ArticulosButton.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ArticulosButton.Location = New System.Drawing.Point(329, 587)
        Me.ArticulosButton.Name = "ArticulosButton"
        Me.ArticulosButton.Size = New System.Drawing.Size(75, 59)
        Me.ArticulosButton.TabIndex = 17
        Me.ArticulosButton.Text = "Artículos"
        Me.ArticulosButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ArticulosButton.UseVisualStyleBackColor = True
        Me.ArticulosButton.Visible = False
        'AnteriorSeccionButton
        Me.AnteriorSeccionButton.AutoSize = True
        Me.AnteriorSeccionButton.FlatAppearance.BorderSize = 0
        Me.AnteriorSeccionButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AnteriorSeccionButton.Image = CType(resources.GetObject("AnteriorSeccionButton.Image"), System.Drawing.Image)
        Me.AnteriorSeccionButton.Location = New System.Drawing.Point(391, 39)
        Me.AnteriorSeccionButton.Name = "AnteriorSeccionButton"
        Me.AnteriorSeccionButton.Size = New System.Drawing.Size(49, 30)
        Me.AnteriorSeccionButton.TabIndex = 16
        Me.AnteriorSeccionButton.UseVisualStyleBackColor = True
        'SiguienteSeccionButton
        Me.SiguienteSeccionButton.AutoSize = True
        Me.SiguienteSeccionButton.FlatAppearance.BorderSize = 0
        Me.SiguienteSeccionButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SiguienteSeccionButton.Image = CType(resources.GetObject("SiguienteSeccionButton.Image"), System.Drawing.Image)
        Me.SiguienteSeccionButton.Location = New System.Drawing.Point(391, 6)
        Me.SiguienteSeccionButton.Name = "SiguienteSeccionButton"
        Me.SiguienteSeccionButton.Size = New System.Drawing.Size(49, 30)
        Me.SiguienteSeccionButton.TabIndex = 15
        Me.SiguienteSeccionButton.UseVisualStyleBackColor = True
        'AnteriorArticulosButton
        Me.AnteriorArticulosButton.AutoSize = True
        Me.AnteriorArticulosButton.FlatAppearance.BorderSize = 0
        Me.AnteriorArticulosButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AnteriorArticulosButton.Image = CType(resources.GetObject("AnteriorArticulosButton.Image"), System.Drawing.Image)
        Me.AnteriorArticulosButton.Location = New System.Drawing.Point(389, 641)
        Me.AnteriorArticulosButton.Name = "AnteriorArticulosButton"
        Me.AnteriorArticulosButton.Size = New System.Drawing.Size(49, 30)
        Me.AnteriorArticulosButton.TabIndex = 14
        Me.AnteriorArticulosButton.UseVisualStyleBackColor = True
        'SiguienteArticulosButton
        Me.SiguienteArticulosButton.AutoSize = True
        Me.SiguienteArticulosButton.FlatAppearance.BorderSize = 0
        Me.SiguienteArticulosButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SiguienteArticulosButton.Image = CType(resources.GetObject("SiguienteArticulosButton.Image"), System.Drawing.Image)
        Me.SiguienteArticulosButton.Location = New System.Drawing.Point(394, 605)
        Me.SiguienteArticulosButton.Name = "SiguienteArticulosButton"
        Me.SiguienteArticulosButton.Size = New System.Drawing.Size(49, 30)
        Me.SiguienteArticulosButton.TabIndex = 13
        Me.SiguienteArticulosButton.UseVisualStyleBackColor = True
        'Button5
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button5.Location = New System.Drawing.Point(329, 6)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 59)
        Me.Button5.TabIndex = 11
        Me.Button5.Text = "Sección"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.UseVisualStyleBackColor = True
        'Button4
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(249, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 59)
        Me.Button4.TabIndex = 10
        Me.Button4.UseVisualStyleBackColor = True
        'Button3
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(168, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 59)
        Me.Button3.TabIndex = 9
        Me.Button3.UseVisualStyleBackColor = True
        'Button2
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(87, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 59)
        Me.Button2.TabIndex = 8
        Me.Button2.UseVisualStyleBackColor = True
        'Button1
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(6, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 59)
        Me.Button1.TabIndex = 7
        Me.Button1.UseVisualStyleBackColor = True
        'BotonCheckCredito
        Me.BotonCheckCredito.Estado = False
        Me.BotonCheckCredito.Location = New System.Drawing.Point(15, 516)
        Me.BotonCheckCredito.Name = "BotonCheckCredito"
        Me.BotonCheckCredito.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckCredito.TabIndex = 31
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.Location = New System.Drawing.Point(96, 523)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(111, 13)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "Ver Botón     Credito"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(96, 489)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(164, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Ver Botón     Consumo Interno"
        'BotonCheckConsumoInterno
        Me.BotonCheckConsumoInterno.Estado = False
        Me.BotonCheckConsumoInterno.Location = New System.Drawing.Point(15, 482)
        Me.BotonCheckConsumoInterno.Name = "BotonCheckConsumoInterno"
        Me.BotonCheckConsumoInterno.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckConsumoInterno.TabIndex = 28
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(96, 455)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(126, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Ver Botón     Productos"
        'BotonCheckProductos
        Me.BotonCheckProductos.Estado = False
        Me.BotonCheckProductos.Location = New System.Drawing.Point(15, 448)
        Me.BotonCheckProductos.Name = "BotonCheckProductos"
        Me.BotonCheckProductos.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckProductos.TabIndex = 26
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(96, 421)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 13)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Ver Botón     Historico"
        'BotonCheckHistorico
        Me.BotonCheckHistorico.Estado = False
        Me.BotonCheckHistorico.Location = New System.Drawing.Point(15, 414)
        Me.BotonCheckHistorico.Name = "BotonCheckHistorico"
        Me.BotonCheckHistorico.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckHistorico.TabIndex = 24
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(96, 387)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(124, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Ver Botón     Invitación"
        'BotonCheckInvitacion
        Me.BotonCheckInvitacion.Estado = False
        Me.BotonCheckInvitacion.Location = New System.Drawing.Point(15, 380)
        Me.BotonCheckInvitacion.Name = "BotonCheckInvitacion"
        Me.BotonCheckInvitacion.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckInvitacion.TabIndex = 22
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(96, 353)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(137, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Ver Botón     Bonificación"
        'BotonCheckBonificacion
        Me.BotonCheckBonificacion.Estado = False
        Me.BotonCheckBonificacion.Location = New System.Drawing.Point(15, 346)
        Me.BotonCheckBonificacion.Name = "BotonCheckBonificacion"
        Me.BotonCheckBonificacion.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckBonificacion.TabIndex = 20
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(96, 319)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Ver Botón     Tarjetas"
        'BotonCheckAlbaran
        Me.BotonCheckAlbaran.Estado = False
        Me.BotonCheckAlbaran.Location = New System.Drawing.Point(15, 312)
        Me.BotonCheckAlbaran.Name = "BotonCheckAlbaran"
        Me.BotonCheckAlbaran.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckAlbaran.TabIndex = 18
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(96, 285)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Ver Botón     Dividir Ticket"
        'BotonCheckSinIVA
        Me.BotonCheckSinIVA.Estado = False
        Me.BotonCheckSinIVA.Location = New System.Drawing.Point(15, 278)
        Me.BotonCheckSinIVA.Name = "BotonCheckSinIVA"
        Me.BotonCheckSinIVA.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckSinIVA.TabIndex = 16
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(96, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(171, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Ver Botón     Descuento General"
        'BotonCheckDtoGeneral
        Me.BotonCheckDtoGeneral.Estado = False
        Me.BotonCheckDtoGeneral.Location = New System.Drawing.Point(15, 244)
        Me.BotonCheckDtoGeneral.Name = "BotonCheckDtoGeneral"
        Me.BotonCheckDtoGeneral.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckDtoGeneral.TabIndex = 14
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(96, 217)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Ver Botón     Entrega"
        'BotonCheckEntrega
        Me.BotonCheckEntrega.Estado = False
        Me.BotonCheckEntrega.Location = New System.Drawing.Point(15, 210)
        Me.BotonCheckEntrega.Name = "BotonCheckEntrega"
        Me.BotonCheckEntrega.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckEntrega.TabIndex = 12
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(96, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Ver Botón     Parking"
        'BotonCheckParking
        Me.BotonCheckParking.Estado = False
        Me.BotonCheckParking.Location = New System.Drawing.Point(15, 176)
        Me.BotonCheckParking.Name = "BotonCheckParking"
        Me.BotonCheckParking.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckParking.TabIndex = 10
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(96, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Ver Botón     Balanza"
        'BotonCheckFactura
        Me.BotonCheckFactura.Estado = False
        Me.BotonCheckFactura.Location = New System.Drawing.Point(15, 142)
        Me.BotonCheckFactura.Name = "BotonCheckFactura"
        Me.BotonCheckFactura.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckFactura.TabIndex = 8
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(96, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Ver Botón     Abrir Cajón"
        'BotonCheckAbrirCajon
        Me.BotonCheckAbrirCajon.Estado = False
        Me.BotonCheckAbrirCajon.Location = New System.Drawing.Point(15, 108)
        Me.BotonCheckAbrirCajon.Name = "BotonCheckAbrirCajon"
        Me.BotonCheckAbrirCajon.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckAbrirCajon.TabIndex = 6
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(96, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Ver Botón     Devolución"
        'BotonCheckDevolucion
        Me.BotonCheckDevolucion.Estado = False
        Me.BotonCheckDevolucion.Location = New System.Drawing.Point(15, 74)
        Me.BotonCheckDevolucion.Name = "BotonCheckDevolucion"
        Me.BotonCheckDevolucion.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckDevolucion.TabIndex = 4
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(96, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Ver Botón     Descuento"
        'BotonCheckDescuentoLinea
        Me.BotonCheckDescuentoLinea.Estado = False
        Me.BotonCheckDescuentoLinea.Location = New System.Drawing.Point(15, 40)
        Me.BotonCheckDescuentoLinea.Name = "BotonCheckDescuentoLinea"
        Me.BotonCheckDescuentoLinea.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckDescuentoLinea.TabIndex = 2
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(96, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ver Botón     Modificar Precio"
        'BotonCheckModificarPrecio
        Me.BotonCheckModificarPrecio.Estado = False
        Me.BotonCheckModificarPrecio.Location = New System.Drawing.Point(15, 6)
        Me.BotonCheckModificarPrecio.Name = "BotonCheckModificarPrecio"
        Me.BotonCheckModificarPrecio.Size = New System.Drawing.Size(70, 28)
        Me.BotonCheckModificarPrecio.TabIndex = 0
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 559)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Impresora"
        'GComboImpresoras
        Me.GComboImpresoras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GComboImpresoras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GComboImpresoras.FormattingEnabled = True
        Me.GComboImpresoras.Location = New System.Drawing.Point(67, 556)
        Me.GComboImpresoras.Name = "GComboImpresoras"
        Me.GComboImpresoras.Size = New System.Drawing.Size(296, 21)
        Me.GComboImpresoras.TabIndex = 0
        Me.GComboImpresoras.ToolTipTex = ""
        'SeccionDataGridView
        Me.SeccionDataGridView.AllowUserToAddRows = False
        Me.SeccionDataGridView.AllowUserToDeleteRows = False
        Me.SeccionDataGridView.AutoGenerateColumns = False
        Me.SeccionDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SeccionDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdcodigoDataGridViewTextBoxColumn1, Me.DescripcionDataGridViewTextBoxColumn1, Me.VisiblewebDataGridViewCheckBoxColumn, Me.VisibletpvDataGridViewCheckBoxColumn, Me.ImagenDataGridViewTextBoxColumn})
        Me.SeccionDataGridView.DataSource = Me.SeccionBindingSource
        Me.SeccionDataGridView.Location = New System.Drawing.Point(122, 332)
        Me.SeccionDataGridView.Name = "SeccionDataGridView"
        Me.SeccionDataGridView.ReadOnly = True
        Me.SeccionDataGridView.Size = New System.Drawing.Size(147, 156)
        Me.SeccionDataGridView.TabIndex = 12
        'IdcodigoDataGridViewTextBoxColumn1
        Me.IdcodigoDataGridViewTextBoxColumn1.DataPropertyName = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn1.HeaderText = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn1.Name = "IdcodigoDataGridViewTextBoxColumn1"
        Me.IdcodigoDataGridViewTextBoxColumn1.ReadOnly = True
        'DescripcionDataGridViewTextBoxColumn1
        Me.DescripcionDataGridViewTextBoxColumn1.DataPropertyName = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn1.HeaderText = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn1.Name = "DescripcionDataGridViewTextBoxColumn1"
        Me.DescripcionDataGridViewTextBoxColumn1.ReadOnly = True
        'VisiblewebDataGridViewCheckBoxColumn
        Me.VisiblewebDataGridViewCheckBoxColumn.DataPropertyName = "visibleweb"
        Me.VisiblewebDataGridViewCheckBoxColumn.HeaderText = "visibleweb"
        Me.VisiblewebDataGridViewCheckBoxColumn.Name = "VisiblewebDataGridViewCheckBoxColumn"
        Me.VisiblewebDataGridViewCheckBoxColumn.ReadOnly = True
        'VisibletpvDataGridViewCheckBoxColumn
        Me.VisibletpvDataGridViewCheckBoxColumn.DataPropertyName = "visibletpv"
        Me.VisibletpvDataGridViewCheckBoxColumn.HeaderText = "visibletpv"
        Me.VisibletpvDataGridViewCheckBoxColumn.Name = "VisibletpvDataGridViewCheckBoxColumn"
        Me.VisibletpvDataGridViewCheckBoxColumn.ReadOnly = True
        'ImagenDataGridViewTextBoxColumn
        Me.ImagenDataGridViewTextBoxColumn.DataPropertyName = "imagen"
        Me.ImagenDataGridViewTextBoxColumn.HeaderText = "imagen"
        Me.ImagenDataGridViewTextBoxColumn.Name = "ImagenDataGridViewTextBoxColumn"
        Me.ImagenDataGridViewTextBoxColumn.ReadOnly = True
        'SeccionBindingSource
        Me.SeccionBindingSource.DataMember = "seccion"
        Me.SeccionBindingSource.DataSource = Me.DSSeccion
        'DSSeccion
        Me.DSSeccion.DataSetName = "DSSeccion"
        Me.DSSeccion.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'ArticuloDataGridView
        Me.ArticuloDataGridView.AllowUserToAddRows = False
        Me.ArticuloDataGridView.AllowUserToDeleteRows = False
        Me.ArticuloDataGridView.AutoGenerateColumns = False
        Me.ArticuloDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticuloDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdcodigoDataGridViewTextBoxColumn2, Me.DescripcionDataGridViewTextBoxColumn2, Me.CodbarrasDataGridViewTextBoxColumn, Me.PvptpvDataGridViewTextBoxColumn1, Me.IdseccionDataGridViewTextBoxColumn, Me.ImagenDataGridViewTextBoxColumn1})
        Me.ArticuloDataGridView.DataSource = Me.ArticuloBindingSource1
        Me.ArticuloDataGridView.Location = New System.Drawing.Point(122, 177)
        Me.ArticuloDataGridView.Name = "ArticuloDataGridView"
        Me.ArticuloDataGridView.ReadOnly = True
        Me.ArticuloDataGridView.Size = New System.Drawing.Size(100, 100)
        Me.ArticuloDataGridView.TabIndex = 13
        'IdcodigoDataGridViewTextBoxColumn2
        Me.IdcodigoDataGridViewTextBoxColumn2.DataPropertyName = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn2.HeaderText = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn2.Name = "IdcodigoDataGridViewTextBoxColumn2"
        Me.IdcodigoDataGridViewTextBoxColumn2.ReadOnly = True
        'DescripcionDataGridViewTextBoxColumn2
        Me.DescripcionDataGridViewTextBoxColumn2.DataPropertyName = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn2.HeaderText = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn2.Name = "DescripcionDataGridViewTextBoxColumn2"
        Me.DescripcionDataGridViewTextBoxColumn2.ReadOnly = True
        'CodbarrasDataGridViewTextBoxColumn
        Me.CodbarrasDataGridViewTextBoxColumn.DataPropertyName = "codbarras"
        Me.CodbarrasDataGridViewTextBoxColumn.HeaderText = "codbarras"
        Me.CodbarrasDataGridViewTextBoxColumn.Name = "CodbarrasDataGridViewTextBoxColumn"
        Me.CodbarrasDataGridViewTextBoxColumn.ReadOnly = True
        'PvptpvDataGridViewTextBoxColumn1
        Me.PvptpvDataGridViewTextBoxColumn1.DataPropertyName = "pvptpv"
        Me.PvptpvDataGridViewTextBoxColumn1.HeaderText = "pvptpv"
        Me.PvptpvDataGridViewTextBoxColumn1.Name = "PvptpvDataGridViewTextBoxColumn1"
        Me.PvptpvDataGridViewTextBoxColumn1.ReadOnly = True
        'IdseccionDataGridViewTextBoxColumn
        Me.IdseccionDataGridViewTextBoxColumn.DataPropertyName = "idseccion"
        Me.IdseccionDataGridViewTextBoxColumn.HeaderText = "idseccion"
        Me.IdseccionDataGridViewTextBoxColumn.Name = "IdseccionDataGridViewTextBoxColumn"
        Me.IdseccionDataGridViewTextBoxColumn.ReadOnly = True
        'ImagenDataGridViewTextBoxColumn1
        Me.ImagenDataGridViewTextBoxColumn1.DataPropertyName = "imagen"
        Me.ImagenDataGridViewTextBoxColumn1.HeaderText = "imagen"
        Me.ImagenDataGridViewTextBoxColumn1.Name = "ImagenDataGridViewTextBoxColumn1"
        Me.ImagenDataGridViewTextBoxColumn1.ReadOnly = True
        'ArticuloBindingSource1
        Me.ArticuloBindingSource1.DataMember = "articulo"
        Me.ArticuloBindingSource1.DataSource = Me.DSArticulo
        'DSArticulo
        Me.DSArticulo.DataSetName = "DSArticulo"
        Me.DSArticulo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'ArticuloTableAdapter
        Me.ArticuloTableAdapter.ClearBeforeFill = True
        'ConfigtpvBindingSource
        Me.ConfigtpvBindingSource.DataMember = "configtpv"
        Me.ConfigtpvBindingSource.DataSource = Me.DSConfiguraTPV
        'DSConfiguraTPV
        Me.DSConfiguraTPV.DataSetName = "DSConfiguraTPV"
        Me.DSConfiguraTPV.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'ConfigtpvTableAdapter
        Me.ConfigtpvTableAdapter.ClearBeforeFill = True
        'SeccionTableAdapter
        Me.SeccionTableAdapter.ClearBeforeFill = True
        'ArticuloTableAdapter1
        Me.ArticuloTableAdapter1.ClearBeforeFill = True
        'Timer1
        Me.Timer1.Interval = 2000
        'TabControl1
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TactilTabPage)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(438, 700)
        Me.TabControl1.TabIndex = 14
        'TactilTabPage
        Me.TactilTabPage.Controls.Add(Me.Button5)
        Me.TactilTabPage.Controls.Add(Me.ArticulosButton)
        Me.TactilTabPage.Controls.Add(Me.AnteriorArticulosButton)
        Me.TactilTabPage.Controls.Add(Me.Button1)
        Me.TactilTabPage.Controls.Add(Me.SiguienteArticulosButton)
        Me.TactilTabPage.Controls.Add(Me.AnteriorSeccionButton)
        Me.TactilTabPage.Controls.Add(Me.Button2)
        Me.TactilTabPage.Controls.Add(Me.SiguienteSeccionButton)
        Me.TactilTabPage.Controls.Add(Me.Button3)
        Me.TactilTabPage.Controls.Add(Me.Button4)
        Me.TactilTabPage.Location = New System.Drawing.Point(4, 4)
        Me.TactilTabPage.Name = "TactilTabPage"
        Me.TactilTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TactilTabPage.Size = New System.Drawing.Size(430, 674)
        Me.TactilTabPage.TabIndex = 1
        Me.TactilTabPage.Text = "Tactíl"
        Me.TactilTabPage.UseVisualStyleBackColor = True
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(379, 564)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 13)
        Me.Label22.TabIndex = 43
        Me.Label22.Text = "Guardar"
        'GuardarImpresoraPictureBox
        Me.GuardarImpresoraPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GuardarImpresoraPictureBox.Image = CType(resources.GetObject("GuardarImpresoraPictureBox.Image"), System.Drawing.Image)
        Me.GuardarImpresoraPictureBox.Location = New System.Drawing.Point(380, 544)
        Me.GuardarImpresoraPictureBox.Name = "GuardarImpresoraPictureBox"
        Me.GuardarImpresoraPictureBox.Size = New System.Drawing.Size(42, 28)
        Me.GuardarImpresoraPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GuardarImpresoraPictureBox.TabIndex = 42
        Me.GuardarImpresoraPictureBox.TabStop = False
        'GuardarBalanzaLabel22
        Me.GuardarBalanzaLabel22.AutoSize = True
        Me.GuardarBalanzaLabel22.Location = New System.Drawing.Point(377, 656)
        Me.GuardarBalanzaLabel22.Name = "GuardarBalanzaLabel22"
        Me.GuardarBalanzaLabel22.Size = New System.Drawing.Size(45, 13)
        Me.GuardarBalanzaLabel22.TabIndex = 41
        Me.GuardarBalanzaLabel22.Text = "Guardar"
        'GuardarBalanzaPictureBox
        Me.GuardarBalanzaPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GuardarBalanzaPictureBox.Image = CType(resources.GetObject("GuardarBalanzaPictureBox.Image"), System.Drawing.Image)
        Me.GuardarBalanzaPictureBox.Location = New System.Drawing.Point(380, 630)
        Me.GuardarBalanzaPictureBox.Name = "GuardarBalanzaPictureBox"
        Me.GuardarBalanzaPictureBox.Size = New System.Drawing.Size(42, 28)
        Me.GuardarBalanzaPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GuardarBalanzaPictureBox.TabIndex = 40
        Me.GuardarBalanzaPictureBox.TabStop = False
        'GuardarLabel19
        Me.GuardarLabel19.AutoSize = True
        Me.GuardarLabel19.Location = New System.Drawing.Point(377, 612)
        Me.GuardarLabel19.Name = "GuardarLabel19"
        Me.GuardarLabel19.Size = New System.Drawing.Size(45, 13)
        Me.GuardarLabel19.TabIndex = 39
        Me.GuardarLabel19.Text = "Guardar"
        'GuardarVisorPictureBox
        Me.GuardarVisorPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GuardarVisorPictureBox.Image = CType(resources.GetObject("GuardarVisorPictureBox.Image"), System.Drawing.Image)
        Me.GuardarVisorPictureBox.Location = New System.Drawing.Point(380, 587)
        Me.GuardarVisorPictureBox.Name = "GuardarVisorPictureBox"
        Me.GuardarVisorPictureBox.Size = New System.Drawing.Size(42, 28)
        Me.GuardarVisorPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GuardarVisorPictureBox.TabIndex = 37
        Me.GuardarVisorPictureBox.TabStop = False
        'VisorCheckBox
        Me.VisorCheckBox.AutoSize = True
        Me.VisorCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VisorCheckBox.Location = New System.Drawing.Point(6, 593)
        Me.VisorCheckBox.Name = "VisorCheckBox"
        Me.VisorCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.VisorCheckBox.TabIndex = 35
        Me.VisorCheckBox.Text = "Visor"
        Me.VisorCheckBox.UseVisualStyleBackColor = True
        'BalanzaCheckBox
        Me.BalanzaCheckBox.AutoSize = True
        Me.BalanzaCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BalanzaCheckBox.Location = New System.Drawing.Point(6, 638)
        Me.BalanzaCheckBox.Name = "BalanzaCheckBox"
        Me.BalanzaCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.BalanzaCheckBox.TabIndex = 36
        Me.BalanzaCheckBox.Text = "Balanza"
        Me.BalanzaCheckBox.UseVisualStyleBackColor = True
        'Panel2
        Me.Panel2.Controls.Add(Me.BalanzaPuertoComboBox)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.BalanzaConfiguracionComboBox)
        Me.Panel2.Location = New System.Drawing.Point(78, 627)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(285, 37)
        Me.Panel2.TabIndex = 33
        'BalanzaPuertoComboBox
        Me.BalanzaPuertoComboBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BalanzaPuertoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BalanzaPuertoComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BalanzaPuertoComboBox.FormattingEnabled = True
        Me.BalanzaPuertoComboBox.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4"})
        Me.BalanzaPuertoComboBox.Location = New System.Drawing.Point(46, 10)
        Me.BalanzaPuertoComboBox.Name = "BalanzaPuertoComboBox"
        Me.BalanzaPuertoComboBox.Size = New System.Drawing.Size(61, 21)
        Me.BalanzaPuertoComboBox.TabIndex = 43
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 42
        Me.Label19.Text = "Puerto"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(113, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 13)
        Me.Label21.TabIndex = 40
        Me.Label21.Text = "Configuración"
        'BalanzaConfiguracionComboBox
        Me.BalanzaConfiguracionComboBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BalanzaConfiguracionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BalanzaConfiguracionComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BalanzaConfiguracionComboBox.FormattingEnabled = True
        Me.BalanzaConfiguracionComboBox.Items.AddRange(New Object() {"9600,8,1", "19200,8,1"})
        Me.BalanzaConfiguracionComboBox.Location = New System.Drawing.Point(191, 10)
        Me.BalanzaConfiguracionComboBox.Name = "BalanzaConfiguracionComboBox"
        Me.BalanzaConfiguracionComboBox.Size = New System.Drawing.Size(81, 21)
        Me.BalanzaConfiguracionComboBox.TabIndex = 41
        'Panel1
        Me.Panel1.Controls.Add(Me.VisorPuertoComboBox)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.VisorConfiguracionComboBox)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Location = New System.Drawing.Point(67, 583)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(296, 37)
        Me.Panel1.TabIndex = 32
        'VisorPuertoComboBox
        Me.VisorPuertoComboBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VisorPuertoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VisorPuertoComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VisorPuertoComboBox.FormattingEnabled = True
        Me.VisorPuertoComboBox.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4"})
        Me.VisorPuertoComboBox.Location = New System.Drawing.Point(49, 10)
        Me.VisorPuertoComboBox.Name = "VisorPuertoComboBox"
        Me.VisorPuertoComboBox.Size = New System.Drawing.Size(61, 21)
        Me.VisorPuertoComboBox.TabIndex = 38
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Puerto"
        'VisorConfiguracionComboBox
        Me.VisorConfiguracionComboBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VisorConfiguracionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VisorConfiguracionComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VisorConfiguracionComboBox.FormattingEnabled = True
        Me.VisorConfiguracionComboBox.Items.AddRange(New Object() {"9600,8,1", "19200,8,1"})
        Me.VisorConfiguracionComboBox.Location = New System.Drawing.Point(202, 10)
        Me.VisorConfiguracionComboBox.Name = "VisorConfiguracionComboBox"
        Me.VisorConfiguracionComboBox.Size = New System.Drawing.Size(81, 21)
        Me.VisorConfiguracionComboBox.TabIndex = 36
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(124, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Configuración"
        'BuscarTextBox
        Me.BuscarTextBox.Location = New System.Drawing.Point(7, 6)
        Me.BuscarTextBox.Name = "BuscarTextBox"
        Me.BuscarTextBox.Size = New System.Drawing.Size(412, 20)
        Me.BuscarTextBox.TabIndex = 0
        'ArticulosPanel
        Me.ArticulosPanel.Controls.Add(Me.ArticulosDataGridView)
        Me.ArticulosPanel.Controls.Add(Me.BuscarTextBox)
        Me.ArticulosPanel.Location = New System.Drawing.Point(4, 0)
        Me.ArticulosPanel.Name = "ArticulosPanel"
        Me.ArticulosPanel.Size = New System.Drawing.Size(430, 674)
        Me.ArticulosPanel.TabIndex = 15
        Me.ArticulosPanel.Visible = False
        'AjustesPanel
        Me.AjustesPanel.Controls.Add(Me.Label22)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckModificarPrecio)
        Me.AjustesPanel.Controls.Add(Me.GuardarImpresoraPictureBox)
        Me.AjustesPanel.Controls.Add(Me.Label9)
        Me.AjustesPanel.Controls.Add(Me.GuardarBalanzaLabel22)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckSinIVA)
        Me.AjustesPanel.Controls.Add(Me.GuardarBalanzaPictureBox)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckDtoGeneral)
        Me.AjustesPanel.Controls.Add(Me.GuardarLabel19)
        Me.AjustesPanel.Controls.Add(Me.Label10)
        Me.AjustesPanel.Controls.Add(Me.GuardarVisorPictureBox)
        Me.AjustesPanel.Controls.Add(Me.Label8)
        Me.AjustesPanel.Controls.Add(Me.VisorCheckBox)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckAlbaran)
        Me.AjustesPanel.Controls.Add(Me.BalanzaCheckBox)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckEntrega)
        Me.AjustesPanel.Controls.Add(Me.Panel2)
        Me.AjustesPanel.Controls.Add(Me.Label11)
        Me.AjustesPanel.Controls.Add(Me.Panel1)
        Me.AjustesPanel.Controls.Add(Me.Label7)
        Me.AjustesPanel.Controls.Add(Me.Label1)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckBonificacion)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckCredito)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckParking)
        Me.AjustesPanel.Controls.Add(Me.GComboImpresoras)
        Me.AjustesPanel.Controls.Add(Me.Label12)
        Me.AjustesPanel.Controls.Add(Me.Label6)
        Me.AjustesPanel.Controls.Add(Me.Label17)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckInvitacion)
        Me.AjustesPanel.Controls.Add(Me.Label2)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckFactura)
        Me.AjustesPanel.Controls.Add(Me.Label16)
        Me.AjustesPanel.Controls.Add(Me.Label13)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckDescuentoLinea)
        Me.AjustesPanel.Controls.Add(Me.Label5)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckConsumoInterno)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckHistorico)
        Me.AjustesPanel.Controls.Add(Me.Label3)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckAbrirCajon)
        Me.AjustesPanel.Controls.Add(Me.Label15)
        Me.AjustesPanel.Controls.Add(Me.Label14)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckDevolucion)
        Me.AjustesPanel.Controls.Add(Me.Label4)
        Me.AjustesPanel.Controls.Add(Me.BotonCheckProductos)
        Me.AjustesPanel.Location = New System.Drawing.Point(4, 0)
        Me.AjustesPanel.Name = "AjustesPanel"
        Me.AjustesPanel.Size = New System.Drawing.Size(430, 674)
        Me.AjustesPanel.TabIndex = 16
        'UserControl1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ArticuloDataGridView)
        Me.Controls.Add(Me.SeccionDataGridView)
        Me.Controls.Add(Me.ArticulosPanel)
        Me.Controls.Add(Me.AjustesPanel)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(438, 700)
        CType(Me.ArticulosDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticulos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeccionDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeccionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSSeccion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConfigtpvBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSConfiguraTPV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TactilTabPage.ResumeLayout(False)
        Me.TactilTabPage.PerformLayout()
        CType(Me.GuardarImpresoraPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GuardarBalanzaPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GuardarVisorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ArticulosPanel.ResumeLayout(False)
        Me.ArticulosPanel.PerformLayout()
        Me.AjustesPanel.ResumeLayout(False)
        Me.AjustesPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
