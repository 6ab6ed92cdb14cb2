Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDatosDireccion
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GDatosDireccion))
        Me.TabControlGeneral = New System.Windows.Forms.TabControl
        Me.TabPageComercial = New System.Windows.Forms.TabPage
        Me.GlabelTelefonoComercial = New System.Windows.Forms.Label
        Me.GlabelNIFComercial = New System.Windows.Forms.Label
        Me.GlabelMensajeComercial = New System.Windows.Forms.Label
        Me.GlabelFaxComercial = New System.Windows.Forms.Label
        Me.GlabelDireccionComercial = New System.Windows.Forms.Label
        Me.GlabelCPComercial = New System.Windows.Forms.Label
        Me.GlabelProvinciaComercial = New System.Windows.Forms.Label
        Me.GlabelPoblacionComercial = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPageFiscal = New System.Windows.Forms.TabPage
        Me.GLabelDireccionFiscal = New System.Windows.Forms.Label
        Me.GLabelCPFiscal = New System.Windows.Forms.Label
        Me.GLabelProvinciaFiscal = New System.Windows.Forms.Label
        Me.GLabelTelefonoFiscal = New System.Windows.Forms.Label
        Me.LabelNIFiscal = New System.Windows.Forms.Label
        Me.GLabelFaxFiscal = New System.Windows.Forms.Label
        Me.GLabelPoblacionFiscal = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabPageDirecciones = New System.Windows.Forms.TabPage
        Me.GBotonAyuda = New System.Windows.Forms.Button
        Me.GMaskEditDireccionEnvio = New System.Windows.Forms.TextBox
        Me.GlabelTelefonoEnvio = New System.Windows.Forms.Label
        Me.GlabelPoblacionEnvio = New System.Windows.Forms.Label
        Me.GlabelfaxEnvio = New System.Windows.Forms.Label
        Me.GlabelCPostalEnvio = New System.Windows.Forms.Label
        Me.GlabelProvinciaEnvio = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.DirreccionevioclienteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSDireccionEnvioCliente = New TelvoVia.DSDireccionEnvioCliente
        Me.DirreccionevioclienteTableAdapter = New TelvoVia.DSDireccionEnvioClienteTableAdapters.dirreccionevioclienteTableAdapter
        Me.DirreccionevioclienteBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DirreccionevioclienteBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.TabControlGeneral.SuspendLayout()
        Me.TabPageComercial.SuspendLayout()
        Me.TabPageFiscal.SuspendLayout()
        Me.TabPageDirecciones.SuspendLayout()
        CType(Me.DirreccionevioclienteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSDireccionEnvioCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirreccionevioclienteBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DirreccionevioclienteBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlGeneral
        '
        Me.TabControlGeneral.Controls.Add(Me.TabPageComercial)
        Me.TabControlGeneral.Controls.Add(Me.TabPageFiscal)
        Me.TabControlGeneral.Controls.Add(Me.TabPageDirecciones)
        Me.TabControlGeneral.ImageList = Me.ImageList
        Me.TabControlGeneral.Location = New System.Drawing.Point(3, 3)
        Me.TabControlGeneral.Name = "TabControlGeneral"
        Me.TabControlGeneral.SelectedIndex = 0
        Me.TabControlGeneral.Size = New System.Drawing.Size(300, 125)
        Me.TabControlGeneral.TabIndex = 11
        '
        'TabPageComercial
        '
        Me.TabPageComercial.Controls.Add(Me.GlabelTelefonoComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelNIFComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelMensajeComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelFaxComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelDireccionComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelCPComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelProvinciaComercial)
        Me.TabPageComercial.Controls.Add(Me.GlabelPoblacionComercial)
        Me.TabPageComercial.Controls.Add(Me.Label3)
        Me.TabPageComercial.Controls.Add(Me.Label2)
        Me.TabPageComercial.Controls.Add(Me.Label1)
        Me.TabPageComercial.Location = New System.Drawing.Point(4, 23)
        Me.TabPageComercial.Name = "TabPageComercial"
        Me.TabPageComercial.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageComercial.Size = New System.Drawing.Size(292, 98)
        Me.TabPageComercial.TabIndex = 0
        Me.TabPageComercial.Text = "Comercial"
        Me.TabPageComercial.ToolTipText = "Comercial"
        Me.TabPageComercial.UseVisualStyleBackColor = True
        '
        'GlabelTelefonoComercial
        '
        Me.GlabelTelefonoComercial.AutoSize = True
        Me.GlabelTelefonoComercial.Location = New System.Drawing.Point(63, 81)
        Me.GlabelTelefonoComercial.Name = "GlabelTelefonoComercial"
        Me.GlabelTelefonoComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelTelefonoComercial.TabIndex = 21
        '
        'GlabelNIFComercial
        '
        Me.GlabelNIFComercial.AutoSize = True
        Me.GlabelNIFComercial.Location = New System.Drawing.Point(70, 59)
        Me.GlabelNIFComercial.Name = "GlabelNIFComercial"
        Me.GlabelNIFComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelNIFComercial.TabIndex = 20
        '
        'GlabelMensajeComercial
        '
        Me.GlabelMensajeComercial.AutoSize = True
        Me.GlabelMensajeComercial.Location = New System.Drawing.Point(159, 59)
        Me.GlabelMensajeComercial.Name = "GlabelMensajeComercial"
        Me.GlabelMensajeComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelMensajeComercial.TabIndex = 19
        '
        'GlabelFaxComercial
        '
        Me.GlabelFaxComercial.AutoSize = True
        Me.GlabelFaxComercial.Location = New System.Drawing.Point(183, 81)
        Me.GlabelFaxComercial.Name = "GlabelFaxComercial"
        Me.GlabelFaxComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelFaxComercial.TabIndex = 18
        '
        'GlabelDireccionComercial
        '
        Me.GlabelDireccionComercial.AutoSize = True
        Me.GlabelDireccionComercial.Location = New System.Drawing.Point(3, 4)
        Me.GlabelDireccionComercial.Name = "GlabelDireccionComercial"
        Me.GlabelDireccionComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelDireccionComercial.TabIndex = 17
        '
        'GlabelCPComercial
        '
        Me.GlabelCPComercial.AutoSize = True
        Me.GlabelCPComercial.Location = New System.Drawing.Point(3, 23)
        Me.GlabelCPComercial.Name = "GlabelCPComercial"
        Me.GlabelCPComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelCPComercial.TabIndex = 16
        '
        'GlabelProvinciaComercial
        '
        Me.GlabelProvinciaComercial.AutoSize = True
        Me.GlabelProvinciaComercial.Location = New System.Drawing.Point(3, 42)
        Me.GlabelProvinciaComercial.Name = "GlabelProvinciaComercial"
        Me.GlabelProvinciaComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelProvinciaComercial.TabIndex = 15
        '
        'GlabelPoblacionComercial
        '
        Me.GlabelPoblacionComercial.AutoSize = True
        Me.GlabelPoblacionComercial.Location = New System.Drawing.Point(57, 23)
        Me.GlabelPoblacionComercial.Name = "GlabelPoblacionComercial"
        Me.GlabelPoblacionComercial.Size = New System.Drawing.Size(0, 13)
        Me.GlabelPoblacionComercial.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label3.Location = New System.Drawing.Point(5, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "C.I.F./N.I.F"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label2.Location = New System.Drawing.Point(5, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Teléfono"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label1.Location = New System.Drawing.Point(154, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Fax"
        '
        'TabPageFiscal
        '
        Me.TabPageFiscal.Controls.Add(Me.GLabelDireccionFiscal)
        Me.TabPageFiscal.Controls.Add(Me.GLabelCPFiscal)
        Me.TabPageFiscal.Controls.Add(Me.GLabelProvinciaFiscal)
        Me.TabPageFiscal.Controls.Add(Me.GLabelTelefonoFiscal)
        Me.TabPageFiscal.Controls.Add(Me.LabelNIFiscal)
        Me.TabPageFiscal.Controls.Add(Me.GLabelFaxFiscal)
        Me.TabPageFiscal.Controls.Add(Me.GLabelPoblacionFiscal)
        Me.TabPageFiscal.Controls.Add(Me.Label12)
        Me.TabPageFiscal.Controls.Add(Me.Label13)
        Me.TabPageFiscal.Location = New System.Drawing.Point(4, 23)
        Me.TabPageFiscal.Name = "TabPageFiscal"
        Me.TabPageFiscal.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFiscal.Size = New System.Drawing.Size(292, 98)
        Me.TabPageFiscal.TabIndex = 2
        Me.TabPageFiscal.Text = "Fiscal"
        Me.TabPageFiscal.ToolTipText = "Fiscal"
        Me.TabPageFiscal.UseVisualStyleBackColor = True
        '
        'GLabelDireccionFiscal
        '
        Me.GLabelDireccionFiscal.AutoSize = True
        Me.GLabelDireccionFiscal.Location = New System.Drawing.Point(3, 4)
        Me.GLabelDireccionFiscal.Name = "GLabelDireccionFiscal"
        Me.GLabelDireccionFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelDireccionFiscal.TabIndex = 32
        '
        'GLabelCPFiscal
        '
        Me.GLabelCPFiscal.AutoSize = True
        Me.GLabelCPFiscal.Location = New System.Drawing.Point(3, 23)
        Me.GLabelCPFiscal.Name = "GLabelCPFiscal"
        Me.GLabelCPFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelCPFiscal.TabIndex = 31
        '
        'GLabelProvinciaFiscal
        '
        Me.GLabelProvinciaFiscal.AutoSize = True
        Me.GLabelProvinciaFiscal.Location = New System.Drawing.Point(3, 42)
        Me.GLabelProvinciaFiscal.Name = "GLabelProvinciaFiscal"
        Me.GLabelProvinciaFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelProvinciaFiscal.TabIndex = 30
        '
        'GLabelTelefonoFiscal
        '
        Me.GLabelTelefonoFiscal.AutoSize = True
        Me.GLabelTelefonoFiscal.Location = New System.Drawing.Point(63, 81)
        Me.GLabelTelefonoFiscal.Name = "GLabelTelefonoFiscal"
        Me.GLabelTelefonoFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelTelefonoFiscal.TabIndex = 29
        '
        'LabelNIFiscal
        '
        Me.LabelNIFiscal.AutoSize = True
        Me.LabelNIFiscal.Location = New System.Drawing.Point(72, 59)
        Me.LabelNIFiscal.Name = "LabelNIFiscal"
        Me.LabelNIFiscal.Size = New System.Drawing.Size(0, 13)
        Me.LabelNIFiscal.TabIndex = 28
        '
        'GLabelFaxFiscal
        '
        Me.GLabelFaxFiscal.AutoSize = True
        Me.GLabelFaxFiscal.Location = New System.Drawing.Point(183, 81)
        Me.GLabelFaxFiscal.Name = "GLabelFaxFiscal"
        Me.GLabelFaxFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelFaxFiscal.TabIndex = 26
        '
        'GLabelPoblacionFiscal
        '
        Me.GLabelPoblacionFiscal.AutoSize = True
        Me.GLabelPoblacionFiscal.Location = New System.Drawing.Point(57, 23)
        Me.GLabelPoblacionFiscal.Name = "GLabelPoblacionFiscal"
        Me.GLabelPoblacionFiscal.Size = New System.Drawing.Size(0, 13)
        Me.GLabelPoblacionFiscal.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label12.Location = New System.Drawing.Point(5, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Teléfono"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label13.Location = New System.Drawing.Point(154, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Fax"
        '
        'TabPageDirecciones
        '
        Me.TabPageDirecciones.AutoScroll = True
        Me.TabPageDirecciones.Controls.Add(Me.GBotonAyuda)
        Me.TabPageDirecciones.Controls.Add(Me.GMaskEditDireccionEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.GlabelTelefonoEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.GlabelPoblacionEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.GlabelfaxEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.GlabelCPostalEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.GlabelProvinciaEnvio)
        Me.TabPageDirecciones.Controls.Add(Me.Label5)
        Me.TabPageDirecciones.Controls.Add(Me.Label4)
        Me.TabPageDirecciones.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPageDirecciones.ImageIndex = 0
        Me.TabPageDirecciones.Location = New System.Drawing.Point(4, 23)
        Me.TabPageDirecciones.Name = "TabPageDirecciones"
        Me.TabPageDirecciones.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDirecciones.Size = New System.Drawing.Size(292, 98)
        Me.TabPageDirecciones.TabIndex = 1
        Me.TabPageDirecciones.Text = "Direccion Envio"
        Me.TabPageDirecciones.ToolTipText = "Direccion Envio"
        Me.TabPageDirecciones.UseVisualStyleBackColor = True
        '
        'GBotonAyuda
        '
        Me.GBotonAyuda.FlatAppearance.BorderSize = 0
        Me.GBotonAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GBotonAyuda.Image = CType(resources.GetObject("GBotonAyuda.Image"), System.Drawing.Image)
        Me.GBotonAyuda.Location = New System.Drawing.Point(45, 4)
        Me.GBotonAyuda.Name = "GBotonAyuda"
        Me.GBotonAyuda.Size = New System.Drawing.Size(32, 23)
        Me.GBotonAyuda.TabIndex = 30
        Me.GBotonAyuda.UseVisualStyleBackColor = True
        '
        'GMaskEditDireccionEnvio
        '
        Me.GMaskEditDireccionEnvio.Location = New System.Drawing.Point(8, 7)
        Me.GMaskEditDireccionEnvio.MaxLength = 3
        Me.GMaskEditDireccionEnvio.Name = "GMaskEditDireccionEnvio"
        Me.GMaskEditDireccionEnvio.Size = New System.Drawing.Size(31, 17)
        Me.GMaskEditDireccionEnvio.TabIndex = 29
        '
        'GlabelTelefonoEnvio
        '
        Me.GlabelTelefonoEnvio.AutoSize = True
        Me.GlabelTelefonoEnvio.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GlabelTelefonoEnvio.Location = New System.Drawing.Point(64, 83)
        Me.GlabelTelefonoEnvio.Name = "GlabelTelefonoEnvio"
        Me.GlabelTelefonoEnvio.Size = New System.Drawing.Size(0, 14)
        Me.GlabelTelefonoEnvio.TabIndex = 28
        '
        'GlabelPoblacionEnvio
        '
        Me.GlabelPoblacionEnvio.AutoSize = True
        Me.GlabelPoblacionEnvio.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GlabelPoblacionEnvio.Location = New System.Drawing.Point(3, 42)
        Me.GlabelPoblacionEnvio.Name = "GlabelPoblacionEnvio"
        Me.GlabelPoblacionEnvio.Size = New System.Drawing.Size(0, 14)
        Me.GlabelPoblacionEnvio.TabIndex = 27
        '
        'GlabelfaxEnvio
        '
        Me.GlabelfaxEnvio.AutoSize = True
        Me.GlabelfaxEnvio.Location = New System.Drawing.Point(184, 83)
        Me.GlabelfaxEnvio.Name = "GlabelfaxEnvio"
        Me.GlabelfaxEnvio.Size = New System.Drawing.Size(0, 10)
        Me.GlabelfaxEnvio.TabIndex = 26
        '
        'GlabelCPostalEnvio
        '
        Me.GlabelCPostalEnvio.AutoSize = True
        Me.GlabelCPostalEnvio.Location = New System.Drawing.Point(6, 63)
        Me.GlabelCPostalEnvio.Name = "GlabelCPostalEnvio"
        Me.GlabelCPostalEnvio.Size = New System.Drawing.Size(0, 10)
        Me.GlabelCPostalEnvio.TabIndex = 25
        '
        'GlabelProvinciaEnvio
        '
        Me.GlabelProvinciaEnvio.AutoSize = True
        Me.GlabelProvinciaEnvio.Font = New System.Drawing.Font("Arial", 7.0!)
        Me.GlabelProvinciaEnvio.Location = New System.Drawing.Point(64, 43)
        Me.GlabelProvinciaEnvio.Name = "GlabelProvinciaEnvio"
        Me.GlabelProvinciaEnvio.Size = New System.Drawing.Size(0, 13)
        Me.GlabelProvinciaEnvio.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label5.Location = New System.Drawing.Point(3, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 14)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Teléfono"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label4.Location = New System.Drawing.Point(149, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 14)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Fax"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "direccion.ico")
        '
        'DirreccionevioclienteBindingSource
        '
        Me.DirreccionevioclienteBindingSource.DataMember = "dirreccioneviocliente"
        Me.DirreccionevioclienteBindingSource.DataSource = Me.DSDireccionEnvioCliente
        '
        'DSDireccionEnvioCliente
        '
        Me.DSDireccionEnvioCliente.DataSetName = "DSDireccionEnvioCliente"
        Me.DSDireccionEnvioCliente.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DirreccionevioclienteTableAdapter
        '
        Me.DirreccionevioclienteTableAdapter.ClearBeforeFill = True
        '
        'DirreccionevioclienteBindingNavigator
        '
        Me.DirreccionevioclienteBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.DirreccionevioclienteBindingNavigator.BindingSource = Me.DirreccionevioclienteBindingSource
        Me.DirreccionevioclienteBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.DirreccionevioclienteBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.DirreccionevioclienteBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.DirreccionevioclienteBindingNavigatorSaveItem})
        Me.DirreccionevioclienteBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.DirreccionevioclienteBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.DirreccionevioclienteBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.DirreccionevioclienteBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.DirreccionevioclienteBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.DirreccionevioclienteBindingNavigator.Name = "DirreccionevioclienteBindingNavigator"
        Me.DirreccionevioclienteBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.DirreccionevioclienteBindingNavigator.Size = New System.Drawing.Size(305, 23)
        Me.DirreccionevioclienteBindingNavigator.TabIndex = 12
        Me.DirreccionevioclienteBindingNavigator.Text = "BindingNavigator1"
        Me.DirreccionevioclienteBindingNavigator.Visible = False
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorAddNewItem.Text = "Agregar nuevo"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(37, 20)
        Me.BindingNavigatorCountItem.Text = "de {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Número total de elementos"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorDeleteItem.Text = "Eliminar"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorMoveFirstItem.Text = "Mover primero"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorMovePreviousItem.Text = "Mover anterior"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 23)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Posición"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Posición actual"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorMoveNextItem.Text = "Mover siguiente"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 20)
        Me.BindingNavigatorMoveLastItem.Text = "Mover último"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'DirreccionevioclienteBindingNavigatorSaveItem
        '
        Me.DirreccionevioclienteBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DirreccionevioclienteBindingNavigatorSaveItem.Image = CType(resources.GetObject("DirreccionevioclienteBindingNavigatorSaveItem.Image"), System.Drawing.Image)
        Me.DirreccionevioclienteBindingNavigatorSaveItem.Name = "DirreccionevioclienteBindingNavigatorSaveItem"
        Me.DirreccionevioclienteBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 20)
        Me.DirreccionevioclienteBindingNavigatorSaveItem.Text = "Guardar datos"
        '
        'GDatosDireccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DirreccionevioclienteBindingNavigator)
        Me.Controls.Add(Me.TabControlGeneral)
        Me.Name = "GDatosDireccion"
        Me.Size = New System.Drawing.Size(305, 128)
        Me.TabControlGeneral.ResumeLayout(False)
        Me.TabPageComercial.ResumeLayout(False)
        Me.TabPageComercial.PerformLayout()
        Me.TabPageFiscal.ResumeLayout(False)
        Me.TabPageFiscal.PerformLayout()
        Me.TabPageDirecciones.ResumeLayout(False)
        Me.TabPageDirecciones.PerformLayout()
        CType(Me.DirreccionevioclienteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSDireccionEnvioCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirreccionevioclienteBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DirreccionevioclienteBindingNavigator.ResumeLayout(False)
        Me.DirreccionevioclienteBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControlGeneral As System.Windows.Forms.TabControl
    Friend WithEvents TabPageComercial As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDirecciones As System.Windows.Forms.TabPage
    Friend WithEvents DSDireccionEnvioCliente As TelvoVia.DSDireccionEnvioCliente
    Friend WithEvents DirreccionevioclienteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DirreccionevioclienteTableAdapter As TelvoVia.DSDireccionEnvioClienteTableAdapters.dirreccionevioclienteTableAdapter
    Friend WithEvents DirreccionevioclienteBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DirreccionevioclienteBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GlabelDireccionComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelCPComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelProvinciaComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelPoblacionComercial As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GlabelProvinciaEnvio As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GlabelTelefonoComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelNIFComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelMensajeComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelFaxComercial As System.Windows.Forms.Label
    Friend WithEvents GlabelTelefonoEnvio As System.Windows.Forms.Label
    Friend WithEvents GlabelPoblacionEnvio As System.Windows.Forms.Label
    Friend WithEvents GlabelfaxEnvio As System.Windows.Forms.Label
    Friend WithEvents GlabelCPostalEnvio As System.Windows.Forms.Label
    Friend WithEvents GMaskEditDireccionEnvio As System.Windows.Forms.TextBox
    Friend WithEvents GBotonAyuda As System.Windows.Forms.Button
    Friend WithEvents TabPageFiscal As System.Windows.Forms.TabPage
    Friend WithEvents GLabelTelefonoFiscal As System.Windows.Forms.Label
    Friend WithEvents LabelNIFiscal As System.Windows.Forms.Label
    Friend WithEvents GLabelFaxFiscal As System.Windows.Forms.Label
    Friend WithEvents GLabelPoblacionFiscal As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GLabelDireccionFiscal As System.Windows.Forms.Label
    Friend WithEvents GLabelCPFiscal As System.Windows.Forms.Label
    Friend WithEvents GLabelProvinciaFiscal As System.Windows.Forms.Label
End Class
