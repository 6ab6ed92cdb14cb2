Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ClienteLabel = New System.Windows.Forms.Label()
        Me.EmpleadoLabel = New System.Windows.Forms.Label()
        Me.NumeroTicketLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TotalesPanel = New System.Windows.Forms.Panel()
        Me.EntregadoLabel = New System.Windows.Forms.Label()
        Me.BonificacionLabel = New System.Windows.Forms.Label()
        Me.IvaLabel = New System.Windows.Forms.Label()
        Me.DtoLabel = New System.Windows.Forms.Label()
        Me.SubTotalLabel = New System.Windows.Forms.Label()
        Me.CantidadArticulosLabel = New System.Windows.Forms.Label()
        Me.TotalTicketLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CodigoRadTextBox = New System.Windows.Forms.TextBox()
        Me.PanelLineas = New System.Windows.Forms.Panel()
        Me.AmpliarRadButton = New System.Windows.Forms.Button()
        Me.CobrarRadButton = New System.Windows.Forms.Button()
        Me.BorraLineaRadButton = New System.Windows.Forms.Button()
        Me.DescuentoLineaRadButton = New System.Windows.Forms.Button()
        Me.PrecioLineaRadButton = New System.Windows.Forms.Button()
        Me.NuevoRadButton = New System.Windows.Forms.Button()
        Me.CancelarRadButton = New System.Windows.Forms.Button()
        Me.LineasTicketRadGridView = New System.Windows.Forms.DataGridView()
        Me.EjercicioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdcentroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerieDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdclienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NliDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdarticuloDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesArticuloDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CanservidaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DtoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IvaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdalmacenDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Eurosagen2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdmarcaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdmodeloDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NserieDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tickets2BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSTickets2 = New LineasTPVSTD.DSTickets2()
        Me.PictureBoxEAN = New System.Windows.Forms.PictureBox()
        Me.ClienteRadTextBox = New System.Windows.Forms.TextBox()
        Me.TicketsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSTickets1 = New LineasTPVSTD.DSTickets1()
        Me.BonificacionRadTextBox = New System.Windows.Forms.TextBox()
        Me.EntregadoRadTextBox = New System.Windows.Forms.TextBox()
        Me.rtbReceived = New System.Windows.Forms.TextBox()
        Me.CampanaRadGridView = New System.Windows.Forms.DataGridView()
        Me.IdcodigoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoopcionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipocampanaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActivarDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PuntosDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EuroscompraDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PuntosDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DtofijoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DtoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PuntosDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PuntossaldoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EquivaleDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObligatorioDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TodosdiasDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LaborablesDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CadaXdiasDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ApartirdiaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorainicioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorafinDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MiDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.JDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.VDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EneroDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FebreroDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MarzoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AbrilDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MayoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.JunioDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.JulioDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AgostoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SeptiembreDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OctubreDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NoviembreDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DiciembreDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdarticuloDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CualquierDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdfamiliaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdmarcaDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CampanaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCampana = New LineasTPVSTD.DSCampana()
        Me.FechaRecuperaDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.PieDocumento = New TelvoVia.GPieDocumento()
        Me.EjercicioBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSEjercicio = New LineasTPVSTD.DSEjercicio()
        Me.EjercicioTableAdapter = New LineasTPVSTD.DSEjercicioTableAdapters.ejercicioTableAdapter()
        Me.Tickets2TableAdapter = New LineasTPVSTD.DSTickets2TableAdapters.tickets2TableAdapter()
        Me.TicketsTableAdapter = New LineasTPVSTD.DSTickets1TableAdapters.ticketsTableAdapter()
        Me.CampanaTableAdapter = New LineasTPVSTD.DSCampanaTableAdapters.campanaTableAdapter()
        Me.DSMovimientosTarjeta = New LineasTPVSTD.DSMovimientosTarjeta()
        Me.TarjetamovimientosBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TarjetamovimientosTableAdapter = New LineasTPVSTD.DSMovimientosTarjetaTableAdapters.tarjetamovimientosTableAdapter()
        Me.DSCupones = New LineasTPVSTD.DSCupones()
        Me.CuponesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CuponesTableAdapter = New LineasTPVSTD.DSCuponesTableAdapters.cuponesTableAdapter()
        Me.CaducidadRadGridView = New System.Windows.Forms.DataGridView()
        Me.idcodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FecaducidadDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CaducidadBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCaducidad = New LineasTPVSTD.DSCaducidad()
        Me.CaducidadTableAdapter = New LineasTPVSTD.DSCaducidadTableAdapters.caducidadTableAdapter()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TotalesPanel.SuspendLayout()
        Me.PanelLineas.SuspendLayout()
        CType(Me.LineasTicketRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tickets2BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSTickets2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TicketsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSTickets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CampanaRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CampanaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCampana, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EjercicioBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSEjercicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSMovimientosTarjeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TarjetamovimientosBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCupones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CuponesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaducidadRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaducidadBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCaducidad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClienteLabel
        '
        Me.ClienteLabel.BackColor = System.Drawing.Color.White
        Me.ClienteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClienteLabel.Location = New System.Drawing.Point(165, 11)
        Me.ClienteLabel.Name = "ClienteLabel"
        Me.ClienteLabel.Size = New System.Drawing.Size(232, 23)
        Me.ClienteLabel.TabIndex = 24
        '
        'EmpleadoLabel
        '
        Me.EmpleadoLabel.Location = New System.Drawing.Point(342, 11)
        Me.EmpleadoLabel.Name = "EmpleadoLabel"
        Me.EmpleadoLabel.Size = New System.Drawing.Size(132, 23)
        Me.EmpleadoLabel.TabIndex = 23
        '
        'NumeroTicketLabel
        '
        Me.NumeroTicketLabel.AutoSize = True
        Me.NumeroTicketLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumeroTicketLabel.Location = New System.Drawing.Point(104, 12)
        Me.NumeroTicketLabel.Name = "NumeroTicketLabel"
        Me.NumeroTicketLabel.Size = New System.Drawing.Size(54, 20)
        Me.NumeroTicketLabel.TabIndex = 22
        Me.NumeroTicketLabel.Text = "99999"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 24)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "TICKET"
        '
        'TotalesPanel
        '
        Me.TotalesPanel.BackColor = System.Drawing.SystemColors.Window
        Me.TotalesPanel.Controls.Add(Me.EntregadoLabel)
        Me.TotalesPanel.Controls.Add(Me.BonificacionLabel)
        Me.TotalesPanel.Controls.Add(Me.IvaLabel)
        Me.TotalesPanel.Controls.Add(Me.DtoLabel)
        Me.TotalesPanel.Controls.Add(Me.SubTotalLabel)
        Me.TotalesPanel.Controls.Add(Me.CantidadArticulosLabel)
        Me.TotalesPanel.Controls.Add(Me.TotalTicketLabel)
        Me.TotalesPanel.Controls.Add(Me.Label5)
        Me.TotalesPanel.Controls.Add(Me.Label4)
        Me.TotalesPanel.Controls.Add(Me.Label2)
        Me.TotalesPanel.Location = New System.Drawing.Point(-20, 294)
        Me.TotalesPanel.Name = "TotalesPanel"
        Me.TotalesPanel.Size = New System.Drawing.Size(583, 40)
        Me.TotalesPanel.TabIndex = 26
        '
        'EntregadoLabel
        '
        Me.EntregadoLabel.AutoSize = True
        Me.EntregadoLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.EntregadoLabel.Location = New System.Drawing.Point(339, 21)
        Me.EntregadoLabel.Name = "EntregadoLabel"
        Me.EntregadoLabel.Size = New System.Drawing.Size(13, 13)
        Me.EntregadoLabel.TabIndex = 9
        Me.EntregadoLabel.Text = "0"
        '
        'BonificacionLabel
        '
        Me.BonificacionLabel.AutoSize = True
        Me.BonificacionLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.BonificacionLabel.Location = New System.Drawing.Point(264, 21)
        Me.BonificacionLabel.Name = "BonificacionLabel"
        Me.BonificacionLabel.Size = New System.Drawing.Size(13, 13)
        Me.BonificacionLabel.TabIndex = 8
        Me.BonificacionLabel.Text = "0"
        '
        'IvaLabel
        '
        Me.IvaLabel.AutoSize = True
        Me.IvaLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.IvaLabel.Location = New System.Drawing.Point(207, 21)
        Me.IvaLabel.Name = "IvaLabel"
        Me.IvaLabel.Size = New System.Drawing.Size(13, 13)
        Me.IvaLabel.TabIndex = 7
        Me.IvaLabel.Text = "0"
        '
        'DtoLabel
        '
        Me.DtoLabel.AutoSize = True
        Me.DtoLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.DtoLabel.Location = New System.Drawing.Point(149, 21)
        Me.DtoLabel.Name = "DtoLabel"
        Me.DtoLabel.Size = New System.Drawing.Size(13, 13)
        Me.DtoLabel.TabIndex = 6
        Me.DtoLabel.Text = "0"
        '
        'SubTotalLabel
        '
        Me.SubTotalLabel.AutoSize = True
        Me.SubTotalLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.SubTotalLabel.Location = New System.Drawing.Point(72, 21)
        Me.SubTotalLabel.Name = "SubTotalLabel"
        Me.SubTotalLabel.Size = New System.Drawing.Size(13, 13)
        Me.SubTotalLabel.TabIndex = 5
        Me.SubTotalLabel.Text = "0"
        '
        'CantidadArticulosLabel
        '
        Me.CantidadArticulosLabel.AutoSize = True
        Me.CantidadArticulosLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.CantidadArticulosLabel.Location = New System.Drawing.Point(22, 21)
        Me.CantidadArticulosLabel.Name = "CantidadArticulosLabel"
        Me.CantidadArticulosLabel.Size = New System.Drawing.Size(13, 13)
        Me.CantidadArticulosLabel.TabIndex = 4
        Me.CantidadArticulosLabel.Text = "0"
        '
        'TotalTicketLabel
        '
        Me.TotalTicketLabel.AutoSize = True
        Me.TotalTicketLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TotalTicketLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTicketLabel.Location = New System.Drawing.Point(480, 6)
        Me.TotalTicketLabel.Name = "TotalTicketLabel"
        Me.TotalTicketLabel.Size = New System.Drawing.Size(28, 29)
        Me.TotalTicketLabel.TabIndex = 3
        Me.TotalTicketLabel.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(67, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(311, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "SubTotal           Dto             IVA        Bonificación        Ent" & _
            "regado"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Items"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(420, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Total"
        '
        'CodigoRadTextBox
        '
        Me.CodigoRadTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CodigoRadTextBox.Location = New System.Drawing.Point(141, 341)
        Me.CodigoRadTextBox.Name = "CodigoRadTextBox"
        Me.CodigoRadTextBox.Size = New System.Drawing.Size(85, 13)
        Me.CodigoRadTextBox.TabIndex = 27
        '
        'PanelLineas
        '
        Me.PanelLineas.Controls.Add(Me.ClienteLabel)
        Me.PanelLineas.Controls.Add(Me.AmpliarRadButton)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.CobrarRadButton)
        Me.PanelLineas.Controls.Add(Me.NumeroTicketLabel)
        Me.PanelLineas.Controls.Add(Me.BorraLineaRadButton)
        Me.PanelLineas.Controls.Add(Me.EmpleadoLabel)
        Me.PanelLineas.Controls.Add(Me.DescuentoLineaRadButton)
        Me.PanelLineas.Controls.Add(Me.PrecioLineaRadButton)
        Me.PanelLineas.Controls.Add(Me.NuevoRadButton)
        Me.PanelLineas.Controls.Add(Me.TotalesPanel)
        Me.PanelLineas.Controls.Add(Me.CancelarRadButton)
        Me.PanelLineas.Controls.Add(Me.CodigoRadTextBox)
        Me.PanelLineas.Controls.Add(Me.LineasTicketRadGridView)
        Me.PanelLineas.Controls.Add(Me.PictureBoxEAN)
        Me.PanelLineas.Controls.Add(Me.ClienteRadTextBox)
        Me.PanelLineas.Controls.Add(Me.BonificacionRadTextBox)
        Me.PanelLineas.Controls.Add(Me.EntregadoRadTextBox)
        Me.PanelLineas.Location = New System.Drawing.Point(0, 0)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(583, 414)
        Me.PanelLineas.TabIndex = 36
        '
        'AmpliarRadButton
        '
        Me.AmpliarRadButton.BackColor = System.Drawing.SystemColors.Control
        Me.AmpliarRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AmpliarRadButton.FlatAppearance.BorderSize = 0
        Me.AmpliarRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AmpliarRadButton.Image = CType(resources.GetObject("AmpliarRadButton.Image"), System.Drawing.Image)
        Me.AmpliarRadButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AmpliarRadButton.Location = New System.Drawing.Point(481, 5)
        Me.AmpliarRadButton.Name = "AmpliarRadButton"
        Me.AmpliarRadButton.Size = New System.Drawing.Size(98, 30)
        Me.AmpliarRadButton.TabIndex = 25
        Me.AmpliarRadButton.Text = "   Ampliar"
        Me.AmpliarRadButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AmpliarRadButton.UseVisualStyleBackColor = False
        '
        'CobrarRadButton
        '
        Me.CobrarRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CobrarRadButton.FlatAppearance.BorderSize = 0
        Me.CobrarRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CobrarRadButton.Font = New System.Drawing.Font("Segoe UI", 12.25!)
        Me.CobrarRadButton.Image = CType(resources.GetObject("CobrarRadButton.Image"), System.Drawing.Image)
        Me.CobrarRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CobrarRadButton.Location = New System.Drawing.Point(492, 337)
        Me.CobrarRadButton.Name = "CobrarRadButton"
        Me.CobrarRadButton.Size = New System.Drawing.Size(90, 75)
        Me.CobrarRadButton.TabIndex = 35
        Me.CobrarRadButton.Text = "Cobrar"
        Me.CobrarRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CobrarRadButton.UseVisualStyleBackColor = True
        '
        'BorraLineaRadButton
        '
        Me.BorraLineaRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BorraLineaRadButton.FlatAppearance.BorderSize = 0
        Me.BorraLineaRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BorraLineaRadButton.Font = New System.Drawing.Font("Segoe UI", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BorraLineaRadButton.Image = CType(resources.GetObject("BorraLineaRadButton.Image"), System.Drawing.Image)
        Me.BorraLineaRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BorraLineaRadButton.Location = New System.Drawing.Point(399, 337)
        Me.BorraLineaRadButton.Name = "BorraLineaRadButton"
        Me.BorraLineaRadButton.Size = New System.Drawing.Size(90, 75)
        Me.BorraLineaRadButton.TabIndex = 34
        Me.BorraLineaRadButton.Text = "Borra Línea"
        Me.BorraLineaRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BorraLineaRadButton.UseVisualStyleBackColor = True
        '
        'DescuentoLineaRadButton
        '
        Me.DescuentoLineaRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DescuentoLineaRadButton.FlatAppearance.BorderSize = 0
        Me.DescuentoLineaRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DescuentoLineaRadButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescuentoLineaRadButton.Image = CType(resources.GetObject("DescuentoLineaRadButton.Image"), System.Drawing.Image)
        Me.DescuentoLineaRadButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DescuentoLineaRadButton.Location = New System.Drawing.Point(235, 377)
        Me.DescuentoLineaRadButton.Name = "DescuentoLineaRadButton"
        Me.DescuentoLineaRadButton.Size = New System.Drawing.Size(110, 35)
        Me.DescuentoLineaRadButton.TabIndex = 33
        Me.DescuentoLineaRadButton.Text = "Descuento"
        Me.DescuentoLineaRadButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DescuentoLineaRadButton.UseVisualStyleBackColor = True
        '
        'PrecioLineaRadButton
        '
        Me.PrecioLineaRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PrecioLineaRadButton.FlatAppearance.BorderSize = 0
        Me.PrecioLineaRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrecioLineaRadButton.Font = New System.Drawing.Font("Segoe UI", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrecioLineaRadButton.Image = CType(resources.GetObject("PrecioLineaRadButton.Image"), System.Drawing.Image)
        Me.PrecioLineaRadButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PrecioLineaRadButton.Location = New System.Drawing.Point(235, 337)
        Me.PrecioLineaRadButton.Name = "PrecioLineaRadButton"
        Me.PrecioLineaRadButton.Size = New System.Drawing.Size(110, 35)
        Me.PrecioLineaRadButton.TabIndex = 32
        Me.PrecioLineaRadButton.Text = "Modificar"
        Me.PrecioLineaRadButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrecioLineaRadButton.UseVisualStyleBackColor = True
        '
        'NuevoRadButton
        '
        Me.NuevoRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NuevoRadButton.FlatAppearance.BorderSize = 0
        Me.NuevoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NuevoRadButton.Font = New System.Drawing.Font("Segoe UI", 16.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuevoRadButton.Image = CType(resources.GetObject("NuevoRadButton.Image"), System.Drawing.Image)
        Me.NuevoRadButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NuevoRadButton.Location = New System.Drawing.Point(102, 368)
        Me.NuevoRadButton.Name = "NuevoRadButton"
        Me.NuevoRadButton.Size = New System.Drawing.Size(127, 44)
        Me.NuevoRadButton.TabIndex = 31
        Me.NuevoRadButton.Text = "      Nuevo"
        Me.NuevoRadButton.UseVisualStyleBackColor = True
        '
        'CancelarRadButton
        '
        Me.CancelarRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelarRadButton.FlatAppearance.BorderSize = 0
        Me.CancelarRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelarRadButton.Font = New System.Drawing.Font("Segoe UI", 16.25!)
        Me.CancelarRadButton.Image = CType(resources.GetObject("CancelarRadButton.Image"), System.Drawing.Image)
        Me.CancelarRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CancelarRadButton.Location = New System.Drawing.Point(4, 337)
        Me.CancelarRadButton.Name = "CancelarRadButton"
        Me.CancelarRadButton.Size = New System.Drawing.Size(90, 75)
        Me.CancelarRadButton.TabIndex = 30
        Me.CancelarRadButton.Text = "Salir"
        Me.CancelarRadButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelarRadButton.UseVisualStyleBackColor = True
        '
        'LineasTicketRadGridView
        '
        Me.LineasTicketRadGridView.AllowUserToAddRows = False
        Me.LineasTicketRadGridView.AllowUserToDeleteRows = False
        Me.LineasTicketRadGridView.AutoGenerateColumns = False
        Me.LineasTicketRadGridView.BackgroundColor = System.Drawing.Color.White
        Me.LineasTicketRadGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LineasTicketRadGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.LineasTicketRadGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.LineasTicketRadGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LineasTicketRadGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EjercicioDataGridViewTextBoxColumn, Me.IdcentroDataGridViewTextBoxColumn, Me.SerieDataGridViewTextBoxColumn, Me.NumeroDataGridViewTextBoxColumn, Me.IdclienteDataGridViewTextBoxColumn, Me.NliDataGridViewTextBoxColumn, Me.IdarticuloDataGridViewTextBoxColumn, Me.DesArticuloDataGridViewTextBoxColumn, Me.CanservidaDataGridViewTextBoxColumn, Me.PrecioDataGridViewTextBoxColumn, Me.DtoDataGridViewTextBoxColumn, Me.TotalDataGridViewTextBoxColumn, Me.DescripcionDataGridViewTextBoxColumn, Me.IvaDataGridViewTextBoxColumn, Me.IdalmacenDataGridViewTextBoxColumn, Me.Eurosagen2DataGridViewTextBoxColumn, Me.IdmarcaDataGridViewTextBoxColumn, Me.IdmodeloDataGridViewTextBoxColumn, Me.NserieDataGridViewTextBoxColumn})
        Me.LineasTicketRadGridView.DataSource = Me.Tickets2BindingSource
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LineasTicketRadGridView.DefaultCellStyle = DataGridViewCellStyle1
        Me.LineasTicketRadGridView.Location = New System.Drawing.Point(0, 42)
        Me.LineasTicketRadGridView.Name = "LineasTicketRadGridView"
        Me.LineasTicketRadGridView.ReadOnly = True
        Me.LineasTicketRadGridView.RowHeadersVisible = False
        Me.LineasTicketRadGridView.RowTemplate.Height = 24
        Me.LineasTicketRadGridView.Size = New System.Drawing.Size(583, 248)
        Me.LineasTicketRadGridView.TabIndex = 29
        '
        'EjercicioDataGridViewTextBoxColumn
        '
        Me.EjercicioDataGridViewTextBoxColumn.DataPropertyName = "ejercicio"
        Me.EjercicioDataGridViewTextBoxColumn.HeaderText = "ejercicio"
        Me.EjercicioDataGridViewTextBoxColumn.Name = "EjercicioDataGridViewTextBoxColumn"
        Me.EjercicioDataGridViewTextBoxColumn.ReadOnly = True
        Me.EjercicioDataGridViewTextBoxColumn.Visible = False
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
        Me.NumeroDataGridViewTextBoxColumn.HeaderText = "numero"
        Me.NumeroDataGridViewTextBoxColumn.Name = "NumeroDataGridViewTextBoxColumn"
        Me.NumeroDataGridViewTextBoxColumn.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColumn.Visible = False
        '
        'IdclienteDataGridViewTextBoxColumn
        '
        Me.IdclienteDataGridViewTextBoxColumn.DataPropertyName = "idcliente"
        Me.IdclienteDataGridViewTextBoxColumn.HeaderText = "idcliente"
        Me.IdclienteDataGridViewTextBoxColumn.Name = "IdclienteDataGridViewTextBoxColumn"
        Me.IdclienteDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdclienteDataGridViewTextBoxColumn.Visible = False
        '
        'NliDataGridViewTextBoxColumn
        '
        Me.NliDataGridViewTextBoxColumn.DataPropertyName = "nli"
        Me.NliDataGridViewTextBoxColumn.HeaderText = "nli"
        Me.NliDataGridViewTextBoxColumn.Name = "NliDataGridViewTextBoxColumn"
        Me.NliDataGridViewTextBoxColumn.ReadOnly = True
        Me.NliDataGridViewTextBoxColumn.Visible = False
        '
        'IdarticuloDataGridViewTextBoxColumn
        '
        Me.IdarticuloDataGridViewTextBoxColumn.DataPropertyName = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn.HeaderText = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn.Name = "IdarticuloDataGridViewTextBoxColumn"
        Me.IdarticuloDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdarticuloDataGridViewTextBoxColumn.Visible = False
        '
        'DesArticuloDataGridViewTextBoxColumn
        '
        Me.DesArticuloDataGridViewTextBoxColumn.DataPropertyName = "descripcion"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesArticuloDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.DesArticuloDataGridViewTextBoxColumn.HeaderText = "Artículo"
        Me.DesArticuloDataGridViewTextBoxColumn.Name = "DesArticuloDataGridViewTextBoxColumn"
        Me.DesArticuloDataGridViewTextBoxColumn.ReadOnly = True
        Me.DesArticuloDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DesArticuloDataGridViewTextBoxColumn.Width = 300
        '
        'CanservidaDataGridViewTextBoxColumn
        '
        Me.CanservidaDataGridViewTextBoxColumn.DataPropertyName = "canservida"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = "0"
        Me.CanservidaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.CanservidaDataGridViewTextBoxColumn.HeaderText = "Cantidad"
        Me.CanservidaDataGridViewTextBoxColumn.Name = "CanservidaDataGridViewTextBoxColumn"
        Me.CanservidaDataGridViewTextBoxColumn.ReadOnly = True
        Me.CanservidaDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CanservidaDataGridViewTextBoxColumn.Width = 60
        '
        'PrecioDataGridViewTextBoxColumn
        '
        Me.PrecioDataGridViewTextBoxColumn.DataPropertyName = "precio"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.PrecioDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.PrecioDataGridViewTextBoxColumn.HeaderText = "Precio"
        Me.PrecioDataGridViewTextBoxColumn.Name = "PrecioDataGridViewTextBoxColumn"
        Me.PrecioDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrecioDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PrecioDataGridViewTextBoxColumn.Width = 60
        '
        'DtoDataGridViewTextBoxColumn
        '
        Me.DtoDataGridViewTextBoxColumn.DataPropertyName = "dto"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DtoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.DtoDataGridViewTextBoxColumn.HeaderText = "Dto"
        Me.DtoDataGridViewTextBoxColumn.Name = "DtoDataGridViewTextBoxColumn"
        Me.DtoDataGridViewTextBoxColumn.ReadOnly = True
        Me.DtoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DtoDataGridViewTextBoxColumn.Width = 50
        '
        'TotalDataGridViewTextBoxColumn
        '
        Me.TotalDataGridViewTextBoxColumn.DataPropertyName = "Total"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.TotalDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.TotalDataGridViewTextBoxColumn.HeaderText = "Total"
        Me.TotalDataGridViewTextBoxColumn.Name = "TotalDataGridViewTextBoxColumn"
        Me.TotalDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotalDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalDataGridViewTextBoxColumn.Width = 90
        '
        'DescripcionDataGridViewTextBoxColumn
        '
        Me.DescripcionDataGridViewTextBoxColumn.DataPropertyName = "descripcion"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DescripcionDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.DescripcionDataGridViewTextBoxColumn.HeaderText = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn.Name = "DescripcionDataGridViewTextBoxColumn"
        Me.DescripcionDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescripcionDataGridViewTextBoxColumn.Visible = False
        '
        'IvaDataGridViewTextBoxColumn
        '
        Me.IvaDataGridViewTextBoxColumn.DataPropertyName = "iva"
        Me.IvaDataGridViewTextBoxColumn.HeaderText = "iva"
        Me.IvaDataGridViewTextBoxColumn.Name = "IvaDataGridViewTextBoxColumn"
        Me.IvaDataGridViewTextBoxColumn.ReadOnly = True
        Me.IvaDataGridViewTextBoxColumn.Visible = False
        '
        'IdalmacenDataGridViewTextBoxColumn
        '
        Me.IdalmacenDataGridViewTextBoxColumn.DataPropertyName = "idalmacen"
        Me.IdalmacenDataGridViewTextBoxColumn.HeaderText = "idalmacen"
        Me.IdalmacenDataGridViewTextBoxColumn.Name = "IdalmacenDataGridViewTextBoxColumn"
        Me.IdalmacenDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdalmacenDataGridViewTextBoxColumn.Visible = False
        '
        'Eurosagen2DataGridViewTextBoxColumn
        '
        Me.Eurosagen2DataGridViewTextBoxColumn.DataPropertyName = "eurosagen2"
        Me.Eurosagen2DataGridViewTextBoxColumn.HeaderText = "eurosagen2"
        Me.Eurosagen2DataGridViewTextBoxColumn.Name = "Eurosagen2DataGridViewTextBoxColumn"
        Me.Eurosagen2DataGridViewTextBoxColumn.ReadOnly = True
        Me.Eurosagen2DataGridViewTextBoxColumn.Visible = False
        '
        'IdmarcaDataGridViewTextBoxColumn
        '
        Me.IdmarcaDataGridViewTextBoxColumn.DataPropertyName = "idmarca"
        Me.IdmarcaDataGridViewTextBoxColumn.HeaderText = "idmarca"
        Me.IdmarcaDataGridViewTextBoxColumn.Name = "IdmarcaDataGridViewTextBoxColumn"
        Me.IdmarcaDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdmarcaDataGridViewTextBoxColumn.Visible = False
        '
        'IdmodeloDataGridViewTextBoxColumn
        '
        Me.IdmodeloDataGridViewTextBoxColumn.DataPropertyName = "idmodelo"
        Me.IdmodeloDataGridViewTextBoxColumn.HeaderText = "idmodelo"
        Me.IdmodeloDataGridViewTextBoxColumn.Name = "IdmodeloDataGridViewTextBoxColumn"
        Me.IdmodeloDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdmodeloDataGridViewTextBoxColumn.Visible = False
        '
        'NserieDataGridViewTextBoxColumn
        '
        Me.NserieDataGridViewTextBoxColumn.DataPropertyName = "nserie"
        Me.NserieDataGridViewTextBoxColumn.HeaderText = "nserie"
        Me.NserieDataGridViewTextBoxColumn.Name = "NserieDataGridViewTextBoxColumn"
        Me.NserieDataGridViewTextBoxColumn.ReadOnly = True
        Me.NserieDataGridViewTextBoxColumn.Visible = False
        '
        'Tickets2BindingSource
        '
        Me.Tickets2BindingSource.DataMember = "tickets2"
        Me.Tickets2BindingSource.DataSource = Me.DSTickets2
        '
        'DSTickets2
        '
        Me.DSTickets2.DataSetName = "DSTickets2"
        Me.DSTickets2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PictureBoxEAN
        '
        Me.PictureBoxEAN.Image = CType(resources.GetObject("PictureBoxEAN.Image"), System.Drawing.Image)
        Me.PictureBoxEAN.Location = New System.Drawing.Point(100, 337)
        Me.PictureBoxEAN.Name = "PictureBoxEAN"
        Me.PictureBoxEAN.Size = New System.Drawing.Size(35, 23)
        Me.PictureBoxEAN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxEAN.TabIndex = 28
        Me.PictureBoxEAN.TabStop = False
        '
        'ClienteRadTextBox
        '
        Me.ClienteRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TicketsBindingSource, "idcliente", True))
        Me.ClienteRadTextBox.Location = New System.Drawing.Point(177, 243)
        Me.ClienteRadTextBox.Name = "ClienteRadTextBox"
        Me.ClienteRadTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ClienteRadTextBox.TabIndex = 38
        '
        'TicketsBindingSource
        '
        Me.TicketsBindingSource.DataMember = "tickets"
        Me.TicketsBindingSource.DataSource = Me.DSTickets1
        '
        'DSTickets1
        '
        Me.DSTickets1.DataSetName = "DSTickets1"
        Me.DSTickets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BonificacionRadTextBox
        '
        Me.BonificacionRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TicketsBindingSource, "irpf7", True))
        Me.BonificacionRadTextBox.Location = New System.Drawing.Point(176, 215)
        Me.BonificacionRadTextBox.Name = "BonificacionRadTextBox"
        Me.BonificacionRadTextBox.Size = New System.Drawing.Size(100, 20)
        Me.BonificacionRadTextBox.TabIndex = 37
        '
        'EntregadoRadTextBox
        '
        Me.EntregadoRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TicketsBindingSource, "entregado", True))
        Me.EntregadoRadTextBox.Location = New System.Drawing.Point(176, 191)
        Me.EntregadoRadTextBox.Name = "EntregadoRadTextBox"
        Me.EntregadoRadTextBox.Size = New System.Drawing.Size(100, 20)
        Me.EntregadoRadTextBox.TabIndex = 36
        '
        'rtbReceived
        '
        Me.rtbReceived.Location = New System.Drawing.Point(175, 215)
        Me.rtbReceived.Name = "rtbReceived"
        Me.rtbReceived.Size = New System.Drawing.Size(100, 20)
        Me.rtbReceived.TabIndex = 39
        '
        'CampanaRadGridView
        '
        Me.CampanaRadGridView.AllowUserToAddRows = False
        Me.CampanaRadGridView.AllowUserToDeleteRows = False
        Me.CampanaRadGridView.AutoGenerateColumns = False
        Me.CampanaRadGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CampanaRadGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdcodigoDataGridViewTextBoxColumn, Me.TipoopcionDataGridViewTextBoxColumn, Me.DescripcionDataGridViewTextBoxColumn1, Me.TipocampanaDataGridViewTextBoxColumn, Me.ActivarDataGridViewCheckBoxColumn, Me.PuntosDataGridViewTextBoxColumn, Me.EuroscompraDataGridViewTextBoxColumn, Me.PuntosDataGridViewTextBoxColumn1, Me.DtofijoDataGridViewTextBoxColumn, Me.EDataGridViewTextBoxColumn, Me.DtoDataGridViewTextBoxColumn1, Me.EDataGridViewTextBoxColumn1, Me.PuntosDataGridViewTextBoxColumn2, Me.PuntossaldoDataGridViewTextBoxColumn, Me.EquivaleDataGridViewTextBoxColumn, Me.ObligatorioDataGridViewCheckBoxColumn, Me.TodosdiasDataGridViewCheckBoxColumn, Me.LaborablesDataGridViewCheckBoxColumn, Me.CadaXdiasDataGridViewTextBoxColumn, Me.ApartirdiaDataGridViewTextBoxColumn, Me.HorainicioDataGridViewTextBoxColumn, Me.HorafinDataGridViewTextBoxColumn, Me.LDataGridViewCheckBoxColumn, Me.MDataGridViewCheckBoxColumn, Me.MiDataGridViewCheckBoxColumn, Me.JDataGridViewCheckBoxColumn, Me.VDataGridViewCheckBoxColumn, Me.SDataGridViewCheckBoxColumn, Me.DDataGridViewCheckBoxColumn, Me.EneroDataGridViewCheckBoxColumn, Me.FebreroDataGridViewCheckBoxColumn, Me.MarzoDataGridViewCheckBoxColumn, Me.AbrilDataGridViewCheckBoxColumn, Me.MayoDataGridViewCheckBoxColumn, Me.JunioDataGridViewCheckBoxColumn, Me.JulioDataGridViewCheckBoxColumn, Me.AgostoDataGridViewCheckBoxColumn, Me.SeptiembreDataGridViewCheckBoxColumn, Me.OctubreDataGridViewCheckBoxColumn, Me.NoviembreDataGridViewCheckBoxColumn, Me.DiciembreDataGridViewCheckBoxColumn, Me.IdarticuloDataGridViewTextBoxColumn2, Me.CualquierDataGridViewCheckBoxColumn, Me.IdfamiliaDataGridViewTextBoxColumn, Me.IdmarcaDataGridViewTextBoxColumn1})
        Me.CampanaRadGridView.DataSource = Me.CampanaBindingSource
        Me.CampanaRadGridView.Location = New System.Drawing.Point(102, 88)
        Me.CampanaRadGridView.Name = "CampanaRadGridView"
        Me.CampanaRadGridView.ReadOnly = True
        Me.CampanaRadGridView.RowTemplate.Height = 24
        Me.CampanaRadGridView.Size = New System.Drawing.Size(215, 125)
        Me.CampanaRadGridView.TabIndex = 39
        '
        'IdcodigoDataGridViewTextBoxColumn
        '
        Me.IdcodigoDataGridViewTextBoxColumn.DataPropertyName = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn.HeaderText = "idcodigo"
        Me.IdcodigoDataGridViewTextBoxColumn.Name = "IdcodigoDataGridViewTextBoxColumn"
        Me.IdcodigoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TipoopcionDataGridViewTextBoxColumn
        '
        Me.TipoopcionDataGridViewTextBoxColumn.DataPropertyName = "tipoopcion"
        Me.TipoopcionDataGridViewTextBoxColumn.HeaderText = "tipoopcion"
        Me.TipoopcionDataGridViewTextBoxColumn.Name = "TipoopcionDataGridViewTextBoxColumn"
        Me.TipoopcionDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescripcionDataGridViewTextBoxColumn1
        '
        Me.DescripcionDataGridViewTextBoxColumn1.DataPropertyName = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn1.HeaderText = "descripcion"
        Me.DescripcionDataGridViewTextBoxColumn1.Name = "DescripcionDataGridViewTextBoxColumn1"
        Me.DescripcionDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'TipocampanaDataGridViewTextBoxColumn
        '
        Me.TipocampanaDataGridViewTextBoxColumn.DataPropertyName = "tipocampana"
        Me.TipocampanaDataGridViewTextBoxColumn.HeaderText = "tipocampana"
        Me.TipocampanaDataGridViewTextBoxColumn.Name = "TipocampanaDataGridViewTextBoxColumn"
        Me.TipocampanaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ActivarDataGridViewCheckBoxColumn
        '
        Me.ActivarDataGridViewCheckBoxColumn.DataPropertyName = "activar"
        Me.ActivarDataGridViewCheckBoxColumn.HeaderText = "activar"
        Me.ActivarDataGridViewCheckBoxColumn.Name = "ActivarDataGridViewCheckBoxColumn"
        Me.ActivarDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'PuntosDataGridViewTextBoxColumn
        '
        Me.PuntosDataGridViewTextBoxColumn.DataPropertyName = "_1puntos"
        Me.PuntosDataGridViewTextBoxColumn.HeaderText = "_1puntos"
        Me.PuntosDataGridViewTextBoxColumn.Name = "PuntosDataGridViewTextBoxColumn"
        Me.PuntosDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EuroscompraDataGridViewTextBoxColumn
        '
        Me.EuroscompraDataGridViewTextBoxColumn.DataPropertyName = "_2euroscompra"
        Me.EuroscompraDataGridViewTextBoxColumn.HeaderText = "_2euroscompra"
        Me.EuroscompraDataGridViewTextBoxColumn.Name = "EuroscompraDataGridViewTextBoxColumn"
        Me.EuroscompraDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PuntosDataGridViewTextBoxColumn1
        '
        Me.PuntosDataGridViewTextBoxColumn1.DataPropertyName = "_2puntos"
        Me.PuntosDataGridViewTextBoxColumn1.HeaderText = "_2puntos"
        Me.PuntosDataGridViewTextBoxColumn1.Name = "PuntosDataGridViewTextBoxColumn1"
        Me.PuntosDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DtofijoDataGridViewTextBoxColumn
        '
        Me.DtofijoDataGridViewTextBoxColumn.DataPropertyName = "_3Dtofijo"
        Me.DtofijoDataGridViewTextBoxColumn.HeaderText = "_3Dtofijo"
        Me.DtofijoDataGridViewTextBoxColumn.Name = "DtofijoDataGridViewTextBoxColumn"
        Me.DtofijoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EDataGridViewTextBoxColumn
        '
        Me.EDataGridViewTextBoxColumn.DataPropertyName = "_3E"
        Me.EDataGridViewTextBoxColumn.HeaderText = "_3E"
        Me.EDataGridViewTextBoxColumn.Name = "EDataGridViewTextBoxColumn"
        Me.EDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DtoDataGridViewTextBoxColumn1
        '
        Me.DtoDataGridViewTextBoxColumn1.DataPropertyName = "_3Dto"
        Me.DtoDataGridViewTextBoxColumn1.HeaderText = "_3Dto"
        Me.DtoDataGridViewTextBoxColumn1.Name = "DtoDataGridViewTextBoxColumn1"
        Me.DtoDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'EDataGridViewTextBoxColumn1
        '
        Me.EDataGridViewTextBoxColumn1.DataPropertyName = "_4E"
        Me.EDataGridViewTextBoxColumn1.HeaderText = "_4E"
        Me.EDataGridViewTextBoxColumn1.Name = "EDataGridViewTextBoxColumn1"
        Me.EDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'PuntosDataGridViewTextBoxColumn2
        '
        Me.PuntosDataGridViewTextBoxColumn2.DataPropertyName = "_4puntos"
        Me.PuntosDataGridViewTextBoxColumn2.HeaderText = "_4puntos"
        Me.PuntosDataGridViewTextBoxColumn2.Name = "PuntosDataGridViewTextBoxColumn2"
        Me.PuntosDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'PuntossaldoDataGridViewTextBoxColumn
        '
        Me.PuntossaldoDataGridViewTextBoxColumn.DataPropertyName = "_4puntossaldo"
        Me.PuntossaldoDataGridViewTextBoxColumn.HeaderText = "_4puntossaldo"
        Me.PuntossaldoDataGridViewTextBoxColumn.Name = "PuntossaldoDataGridViewTextBoxColumn"
        Me.PuntossaldoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EquivaleDataGridViewTextBoxColumn
        '
        Me.EquivaleDataGridViewTextBoxColumn.DataPropertyName = "_4Equivale"
        Me.EquivaleDataGridViewTextBoxColumn.HeaderText = "_4Equivale"
        Me.EquivaleDataGridViewTextBoxColumn.Name = "EquivaleDataGridViewTextBoxColumn"
        Me.EquivaleDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ObligatorioDataGridViewCheckBoxColumn
        '
        Me.ObligatorioDataGridViewCheckBoxColumn.DataPropertyName = "obligatorio"
        Me.ObligatorioDataGridViewCheckBoxColumn.HeaderText = "obligatorio"
        Me.ObligatorioDataGridViewCheckBoxColumn.Name = "ObligatorioDataGridViewCheckBoxColumn"
        Me.ObligatorioDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'TodosdiasDataGridViewCheckBoxColumn
        '
        Me.TodosdiasDataGridViewCheckBoxColumn.DataPropertyName = "todosdias"
        Me.TodosdiasDataGridViewCheckBoxColumn.HeaderText = "todosdias"
        Me.TodosdiasDataGridViewCheckBoxColumn.Name = "TodosdiasDataGridViewCheckBoxColumn"
        Me.TodosdiasDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'LaborablesDataGridViewCheckBoxColumn
        '
        Me.LaborablesDataGridViewCheckBoxColumn.DataPropertyName = "laborables"
        Me.LaborablesDataGridViewCheckBoxColumn.HeaderText = "laborables"
        Me.LaborablesDataGridViewCheckBoxColumn.Name = "LaborablesDataGridViewCheckBoxColumn"
        Me.LaborablesDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'CadaXdiasDataGridViewTextBoxColumn
        '
        Me.CadaXdiasDataGridViewTextBoxColumn.DataPropertyName = "cadaXdias"
        Me.CadaXdiasDataGridViewTextBoxColumn.HeaderText = "cadaXdias"
        Me.CadaXdiasDataGridViewTextBoxColumn.Name = "CadaXdiasDataGridViewTextBoxColumn"
        Me.CadaXdiasDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ApartirdiaDataGridViewTextBoxColumn
        '
        Me.ApartirdiaDataGridViewTextBoxColumn.DataPropertyName = "apartirdia"
        Me.ApartirdiaDataGridViewTextBoxColumn.HeaderText = "apartirdia"
        Me.ApartirdiaDataGridViewTextBoxColumn.Name = "ApartirdiaDataGridViewTextBoxColumn"
        Me.ApartirdiaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'HorainicioDataGridViewTextBoxColumn
        '
        Me.HorainicioDataGridViewTextBoxColumn.DataPropertyName = "horainicio"
        Me.HorainicioDataGridViewTextBoxColumn.HeaderText = "horainicio"
        Me.HorainicioDataGridViewTextBoxColumn.Name = "HorainicioDataGridViewTextBoxColumn"
        Me.HorainicioDataGridViewTextBoxColumn.ReadOnly = True
        '
        'HorafinDataGridViewTextBoxColumn
        '
        Me.HorafinDataGridViewTextBoxColumn.DataPropertyName = "horafin"
        Me.HorafinDataGridViewTextBoxColumn.HeaderText = "horafin"
        Me.HorafinDataGridViewTextBoxColumn.Name = "HorafinDataGridViewTextBoxColumn"
        Me.HorafinDataGridViewTextBoxColumn.ReadOnly = True
        '
        'LDataGridViewCheckBoxColumn
        '
        Me.LDataGridViewCheckBoxColumn.DataPropertyName = "_L"
        Me.LDataGridViewCheckBoxColumn.HeaderText = "_L"
        Me.LDataGridViewCheckBoxColumn.Name = "LDataGridViewCheckBoxColumn"
        Me.LDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'MDataGridViewCheckBoxColumn
        '
        Me.MDataGridViewCheckBoxColumn.DataPropertyName = "_M"
        Me.MDataGridViewCheckBoxColumn.HeaderText = "_M"
        Me.MDataGridViewCheckBoxColumn.Name = "MDataGridViewCheckBoxColumn"
        Me.MDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'MiDataGridViewCheckBoxColumn
        '
        Me.MiDataGridViewCheckBoxColumn.DataPropertyName = "_Mi"
        Me.MiDataGridViewCheckBoxColumn.HeaderText = "_Mi"
        Me.MiDataGridViewCheckBoxColumn.Name = "MiDataGridViewCheckBoxColumn"
        Me.MiDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'JDataGridViewCheckBoxColumn
        '
        Me.JDataGridViewCheckBoxColumn.DataPropertyName = "_J"
        Me.JDataGridViewCheckBoxColumn.HeaderText = "_J"
        Me.JDataGridViewCheckBoxColumn.Name = "JDataGridViewCheckBoxColumn"
        Me.JDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'VDataGridViewCheckBoxColumn
        '
        Me.VDataGridViewCheckBoxColumn.DataPropertyName = "_V"
        Me.VDataGridViewCheckBoxColumn.HeaderText = "_V"
        Me.VDataGridViewCheckBoxColumn.Name = "VDataGridViewCheckBoxColumn"
        Me.VDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'SDataGridViewCheckBoxColumn
        '
        Me.SDataGridViewCheckBoxColumn.DataPropertyName = "_S"
        Me.SDataGridViewCheckBoxColumn.HeaderText = "_S"
        Me.SDataGridViewCheckBoxColumn.Name = "SDataGridViewCheckBoxColumn"
        Me.SDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'DDataGridViewCheckBoxColumn
        '
        Me.DDataGridViewCheckBoxColumn.DataPropertyName = "_D"
        Me.DDataGridViewCheckBoxColumn.HeaderText = "_D"
        Me.DDataGridViewCheckBoxColumn.Name = "DDataGridViewCheckBoxColumn"
        Me.DDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'EneroDataGridViewCheckBoxColumn
        '
        Me.EneroDataGridViewCheckBoxColumn.DataPropertyName = "enero"
        Me.EneroDataGridViewCheckBoxColumn.HeaderText = "enero"
        Me.EneroDataGridViewCheckBoxColumn.Name = "EneroDataGridViewCheckBoxColumn"
        Me.EneroDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'FebreroDataGridViewCheckBoxColumn
        '
        Me.FebreroDataGridViewCheckBoxColumn.DataPropertyName = "febrero"
        Me.FebreroDataGridViewCheckBoxColumn.HeaderText = "febrero"
        Me.FebreroDataGridViewCheckBoxColumn.Name = "FebreroDataGridViewCheckBoxColumn"
        Me.FebreroDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'MarzoDataGridViewCheckBoxColumn
        '
        Me.MarzoDataGridViewCheckBoxColumn.DataPropertyName = "marzo"
        Me.MarzoDataGridViewCheckBoxColumn.HeaderText = "marzo"
        Me.MarzoDataGridViewCheckBoxColumn.Name = "MarzoDataGridViewCheckBoxColumn"
        Me.MarzoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'AbrilDataGridViewCheckBoxColumn
        '
        Me.AbrilDataGridViewCheckBoxColumn.DataPropertyName = "abril"
        Me.AbrilDataGridViewCheckBoxColumn.HeaderText = "abril"
        Me.AbrilDataGridViewCheckBoxColumn.Name = "AbrilDataGridViewCheckBoxColumn"
        Me.AbrilDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'MayoDataGridViewCheckBoxColumn
        '
        Me.MayoDataGridViewCheckBoxColumn.DataPropertyName = "mayo"
        Me.MayoDataGridViewCheckBoxColumn.HeaderText = "mayo"
        Me.MayoDataGridViewCheckBoxColumn.Name = "MayoDataGridViewCheckBoxColumn"
        Me.MayoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'JunioDataGridViewCheckBoxColumn
        '
        Me.JunioDataGridViewCheckBoxColumn.DataPropertyName = "junio"
        Me.JunioDataGridViewCheckBoxColumn.HeaderText = "junio"
        Me.JunioDataGridViewCheckBoxColumn.Name = "JunioDataGridViewCheckBoxColumn"
        Me.JunioDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'JulioDataGridViewCheckBoxColumn
        '
        Me.JulioDataGridViewCheckBoxColumn.DataPropertyName = "julio"
        Me.JulioDataGridViewCheckBoxColumn.HeaderText = "julio"
        Me.JulioDataGridViewCheckBoxColumn.Name = "JulioDataGridViewCheckBoxColumn"
        Me.JulioDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'AgostoDataGridViewCheckBoxColumn
        '
        Me.AgostoDataGridViewCheckBoxColumn.DataPropertyName = "agosto"
        Me.AgostoDataGridViewCheckBoxColumn.HeaderText = "agosto"
        Me.AgostoDataGridViewCheckBoxColumn.Name = "AgostoDataGridViewCheckBoxColumn"
        Me.AgostoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'SeptiembreDataGridViewCheckBoxColumn
        '
        Me.SeptiembreDataGridViewCheckBoxColumn.DataPropertyName = "septiembre"
        Me.SeptiembreDataGridViewCheckBoxColumn.HeaderText = "septiembre"
        Me.SeptiembreDataGridViewCheckBoxColumn.Name = "SeptiembreDataGridViewCheckBoxColumn"
        Me.SeptiembreDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'OctubreDataGridViewCheckBoxColumn
        '
        Me.OctubreDataGridViewCheckBoxColumn.DataPropertyName = "octubre"
        Me.OctubreDataGridViewCheckBoxColumn.HeaderText = "octubre"
        Me.OctubreDataGridViewCheckBoxColumn.Name = "OctubreDataGridViewCheckBoxColumn"
        Me.OctubreDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'NoviembreDataGridViewCheckBoxColumn
        '
        Me.NoviembreDataGridViewCheckBoxColumn.DataPropertyName = "noviembre"
        Me.NoviembreDataGridViewCheckBoxColumn.HeaderText = "noviembre"
        Me.NoviembreDataGridViewCheckBoxColumn.Name = "NoviembreDataGridViewCheckBoxColumn"
        Me.NoviembreDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'DiciembreDataGridViewCheckBoxColumn
        '
        Me.DiciembreDataGridViewCheckBoxColumn.DataPropertyName = "diciembre"
        Me.DiciembreDataGridViewCheckBoxColumn.HeaderText = "diciembre"
        Me.DiciembreDataGridViewCheckBoxColumn.Name = "DiciembreDataGridViewCheckBoxColumn"
        Me.DiciembreDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'IdarticuloDataGridViewTextBoxColumn2
        '
        Me.IdarticuloDataGridViewTextBoxColumn2.DataPropertyName = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn2.HeaderText = "idarticulo"
        Me.IdarticuloDataGridViewTextBoxColumn2.Name = "IdarticuloDataGridViewTextBoxColumn2"
        Me.IdarticuloDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'CualquierDataGridViewCheckBoxColumn
        '
        Me.CualquierDataGridViewCheckBoxColumn.DataPropertyName = "cualquier"
        Me.CualquierDataGridViewCheckBoxColumn.HeaderText = "cualquier"
        Me.CualquierDataGridViewCheckBoxColumn.Name = "CualquierDataGridViewCheckBoxColumn"
        Me.CualquierDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'IdfamiliaDataGridViewTextBoxColumn
        '
        Me.IdfamiliaDataGridViewTextBoxColumn.DataPropertyName = "idfamilia"
        Me.IdfamiliaDataGridViewTextBoxColumn.HeaderText = "idfamilia"
        Me.IdfamiliaDataGridViewTextBoxColumn.Name = "IdfamiliaDataGridViewTextBoxColumn"
        Me.IdfamiliaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IdmarcaDataGridViewTextBoxColumn1
        '
        Me.IdmarcaDataGridViewTextBoxColumn1.DataPropertyName = "idmarca"
        Me.IdmarcaDataGridViewTextBoxColumn1.HeaderText = "idmarca"
        Me.IdmarcaDataGridViewTextBoxColumn1.Name = "IdmarcaDataGridViewTextBoxColumn1"
        Me.IdmarcaDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'CampanaBindingSource
        '
        Me.CampanaBindingSource.DataMember = "campana"
        Me.CampanaBindingSource.DataSource = Me.DSCampana
        '
        'DSCampana
        '
        Me.DSCampana.DataSetName = "DSCampana"
        Me.DSCampana.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FechaRecuperaDateTimePicker
        '
        Me.FechaRecuperaDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.TicketsBindingSource, "fecsalida", True))
        Me.FechaRecuperaDateTimePicker.Location = New System.Drawing.Point(221, 192)
        Me.FechaRecuperaDateTimePicker.Name = "FechaRecuperaDateTimePicker"
        Me.FechaRecuperaDateTimePicker.Size = New System.Drawing.Size(200, 20)
        Me.FechaRecuperaDateTimePicker.TabIndex = 36
        '
        'PieDocumento
        '
        Me.PieDocumento.ApagaIRPF = False
        Me.PieDocumento.ApagaIVA = False
        Me.PieDocumento.ApagaRecargo = False
        Me.PieDocumento.BackColor = System.Drawing.Color.Transparent
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("Recargo1", Me.EjercicioBindingSource, "recargo1", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("Recargo2", Me.EjercicioBindingSource, "recargo2", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("Recargo3", Me.EjercicioBindingSource, "recargo3", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("Recargo4", Me.EjercicioBindingSource, "recargo4", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo1", Me.EjercicioBindingSource, "ivarepercutido1", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo11", Me.EjercicioBindingSource, "ivarepercutido1", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo2", Me.EjercicioBindingSource, "ivarepercutido2", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo22", Me.EjercicioBindingSource, "ivarepercutido2", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo3", Me.EjercicioBindingSource, "ivarepercutido3", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo33", Me.EjercicioBindingSource, "ivarepercutido3", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo4", Me.EjercicioBindingSource, "ivarepercutido4", True))
        Me.PieDocumento.DataBindings.Add(New System.Windows.Forms.Binding("IvaTipo44", Me.EjercicioBindingSource, "ivarepercutido4", True))
        Me.PieDocumento.EnciendeRecargo = False
        Me.PieDocumento.Location = New System.Drawing.Point(25, 88)
        Me.PieDocumento.Name = "PieDocumento"
        Me.PieDocumento.Size = New System.Drawing.Size(434, 150)
        Me.PieDocumento.TabIndex = 36
        '
        'EjercicioBindingSource
        '
        Me.EjercicioBindingSource.DataMember = "ejercicio"
        Me.EjercicioBindingSource.DataSource = Me.DSEjercicio
        '
        'DSEjercicio
        '
        Me.DSEjercicio.DataSetName = "DSEjercicio"
        Me.DSEjercicio.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'EjercicioTableAdapter
        '
        Me.EjercicioTableAdapter.ClearBeforeFill = True
        '
        'Tickets2TableAdapter
        '
        Me.Tickets2TableAdapter.ClearBeforeFill = True
        '
        'TicketsTableAdapter
        '
        Me.TicketsTableAdapter.ClearBeforeFill = True
        '
        'CampanaTableAdapter
        '
        Me.CampanaTableAdapter.ClearBeforeFill = True
        '
        'DSMovimientosTarjeta
        '
        Me.DSMovimientosTarjeta.DataSetName = "DSMovimientosTarjeta"
        Me.DSMovimientosTarjeta.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TarjetamovimientosBindingSource
        '
        Me.TarjetamovimientosBindingSource.DataMember = "tarjetamovimientos"
        Me.TarjetamovimientosBindingSource.DataSource = Me.DSMovimientosTarjeta
        '
        'TarjetamovimientosTableAdapter
        '
        Me.TarjetamovimientosTableAdapter.ClearBeforeFill = True
        '
        'DSCupones
        '
        Me.DSCupones.DataSetName = "DSCupones"
        Me.DSCupones.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CuponesBindingSource
        '
        Me.CuponesBindingSource.DataMember = "cupones"
        Me.CuponesBindingSource.DataSource = Me.DSCupones
        '
        'CuponesTableAdapter
        '
        Me.CuponesTableAdapter.ClearBeforeFill = True
        '
        'CaducidadRadGridView
        '
        Me.CaducidadRadGridView.AllowUserToAddRows = False
        Me.CaducidadRadGridView.AllowUserToDeleteRows = False
        Me.CaducidadRadGridView.AutoGenerateColumns = False
        Me.CaducidadRadGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaducidadRadGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idcodigo, Me.FecaducidadDataGridViewTextBoxColumn, Me.Stock, Me.lote, Me.DesMarca})
        Me.CaducidadRadGridView.DataSource = Me.CaducidadBindingSource
        Me.CaducidadRadGridView.Location = New System.Drawing.Point(152, 115)
        Me.CaducidadRadGridView.Name = "CaducidadRadGridView"
        Me.CaducidadRadGridView.ReadOnly = True
        Me.CaducidadRadGridView.RowHeadersVisible = False
        Me.CaducidadRadGridView.RowTemplate.Height = 24
        Me.CaducidadRadGridView.Size = New System.Drawing.Size(180, 94)
        Me.CaducidadRadGridView.TabIndex = 39
        Me.CaducidadRadGridView.Visible = False
        '
        'idcodigo
        '
        Me.idcodigo.DataPropertyName = "idcodigo"
        Me.idcodigo.HeaderText = "idcodigo"
        Me.idcodigo.MinimumWidth = 2
        Me.idcodigo.Name = "idcodigo"
        Me.idcodigo.ReadOnly = True
        Me.idcodigo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.idcodigo.Visible = False
        Me.idcodigo.Width = 2
        '
        'FecaducidadDataGridViewTextBoxColumn
        '
        Me.FecaducidadDataGridViewTextBoxColumn.DataPropertyName = "fecaducidad"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Format = "d"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.FecaducidadDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.FecaducidadDataGridViewTextBoxColumn.HeaderText = "F.Caducidad"
        Me.FecaducidadDataGridViewTextBoxColumn.Name = "FecaducidadDataGridViewTextBoxColumn"
        Me.FecaducidadDataGridViewTextBoxColumn.ReadOnly = True
        Me.FecaducidadDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FecaducidadDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Stock
        '
        Me.Stock.DataPropertyName = "Stock"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Format = "N0"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle11
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        Me.Stock.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Stock.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Stock.Width = 50
        '
        'lote
        '
        Me.lote.DataPropertyName = "lote"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.lote.DefaultCellStyle = DataGridViewCellStyle5
        Me.lote.HeaderText = "Lote"
        Me.lote.Name = "lote"
        Me.lote.ReadOnly = True
        Me.lote.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lote.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DesMarca
        '
        Me.DesMarca.DataPropertyName = "DesMarca"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DesMarca.DefaultCellStyle = DataGridViewCellStyle6
        Me.DesMarca.HeaderText = "Marca"
        Me.DesMarca.Name = "DesMarca"
        Me.DesMarca.ReadOnly = True
        Me.DesMarca.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DesMarca.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        'CaducidadTableAdapter
        '
        Me.CaducidadTableAdapter.ClearBeforeFill = True
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelLineas)
        Me.Controls.Add(Me.CampanaRadGridView)
        Me.Controls.Add(Me.FechaRecuperaDateTimePicker)
        Me.Controls.Add(Me.PieDocumento)
        Me.Controls.Add(Me.CaducidadRadGridView)
        Me.Controls.Add(Me.rtbReceived)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(583, 414)
        Me.TotalesPanel.ResumeLayout(False)
        Me.TotalesPanel.PerformLayout()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.LineasTicketRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tickets2BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSTickets2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TicketsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSTickets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CampanaRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CampanaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCampana, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EjercicioBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSEjercicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSMovimientosTarjeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TarjetamovimientosBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCupones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CuponesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaducidadRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaducidadBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCaducidad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
