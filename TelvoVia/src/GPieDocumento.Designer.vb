<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GPieDocumento
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Glabel1 = New TelvoVia.Glabel()
        Me.Glabel2 = New TelvoVia.Glabel()
        Me.Glabel3 = New TelvoVia.Glabel()
        Me.Glabel4 = New TelvoVia.Glabel()
        Me.Glabel5 = New TelvoVia.Glabel()
        Me.Glabel6 = New TelvoVia.Glabel()
        Me.Glabel7 = New TelvoVia.Glabel()
        Me.Glabel8 = New TelvoVia.Glabel()
        Me.Glabel9 = New TelvoVia.Glabel()
        Me.Glabel10 = New TelvoVia.Glabel()
        Me.Glabel11 = New TelvoVia.Glabel()
        Me.Glabel12 = New TelvoVia.Glabel()
        Me.Glabel13 = New TelvoVia.Glabel()
        Me.GlabelIVA1 = New TelvoVia.Glabel()
        Me.GlabelBITipo1 = New TelvoVia.Glabel()
        Me.GlabelBITipo2 = New TelvoVia.Glabel()
        Me.GlabelBITipo3 = New TelvoVia.Glabel()
        Me.GlabelBITipo4 = New TelvoVia.Glabel()
        Me.Glabel14 = New TelvoVia.Glabel()
        Me.Glabel15 = New TelvoVia.Glabel()
        Me.Glabel16 = New TelvoVia.Glabel()
        Me.Glabel17 = New TelvoVia.Glabel()
        Me.Glabel18 = New TelvoVia.Glabel()
        Me.Glabel19 = New TelvoVia.Glabel()
        Me.Glabel20 = New TelvoVia.Glabel()
        Me.GlabelIVATipo11 = New TelvoVia.Glabel()
        Me.GlabelIVATipo22 = New TelvoVia.Glabel()
        Me.GlabelIVATipo33 = New TelvoVia.Glabel()
        Me.GlabelIVATipo44 = New TelvoVia.Glabel()
        Me.GTextBoxBI4 = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxBI3 = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxBI2 = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxBIExento = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxTotBruto = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxTOTBI = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxTOTIVA = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxTOTFACTURA = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxTasas = New TelvoVia.GTextBoxNumerico()
        Me.GTexboxBI5 = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxIVA2 = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxIVA3 = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxIVA4 = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxIVA5 = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxPortes = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxREQ = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxIRPF = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxEntrega = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxDto = New TelvoVia.GTextBoxNumerico()
        Me.GTextDtopp = New TelvoVia.GTextBoxNumerico()
        Me.GTextBoxSuplidos = New TelvoVia.GTextBoxNumerico()
        Me.LabelReq1 = New System.Windows.Forms.Label()
        Me.LabelIrpf1 = New System.Windows.Forms.Label()
        Me.LabelReq2 = New System.Windows.Forms.Label()
        Me.LabelReq3 = New System.Windows.Forms.Label()
        Me.LabelReq4 = New System.Windows.Forms.Label()
        Me.LabelIrpf2 = New System.Windows.Forms.Label()
        Me.LabelIrpf3 = New System.Windows.Forms.Label()
        Me.LabelIrpf4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoAPAGAR = New TelvoVia.GTextBoxNumerico()
        Me.Glabel21 = New TelvoVia.Glabel()
        Me.GlabelTransparente = New TelvoVia.GlabelTransparente()
        Me.GTextBoxNumericoBonificacion = New TelvoVia.GTextBoxNumerico()
        Me.Glabel22 = New TelvoVia.Glabel()
        Me.SuspendLayout()
        '
        'Glabel1
        '
        Me.Glabel1.AutoSize = True
        Me.Glabel1.BackColor = System.Drawing.Color.Transparent
        Me.Glabel1.ForeColor = System.Drawing.Color.White
        Me.Glabel1.Location = New System.Drawing.Point(3, 24)
        Me.Glabel1.Name = "Glabel1"
        Me.Glabel1.Size = New System.Drawing.Size(29, 13)
        Me.Glabel1.TabIndex = 1
        Me.Glabel1.Text = "Dto."
        Me.Glabel1.ToolTipTex = Nothing
        '
        'Glabel2
        '
        Me.Glabel2.AutoSize = True
        Me.Glabel2.BackColor = System.Drawing.Color.Transparent
        Me.Glabel2.ForeColor = System.Drawing.Color.White
        Me.Glabel2.Location = New System.Drawing.Point(3, 46)
        Me.Glabel2.Name = "Glabel2"
        Me.Glabel2.Size = New System.Drawing.Size(49, 13)
        Me.Glabel2.TabIndex = 3
        Me.Glabel2.Text = "Dto.p.p."
        Me.Glabel2.ToolTipTex = Nothing
        '
        'Glabel3
        '
        Me.Glabel3.AutoSize = True
        Me.Glabel3.BackColor = System.Drawing.Color.Transparent
        Me.Glabel3.ForeColor = System.Drawing.Color.White
        Me.Glabel3.Location = New System.Drawing.Point(3, 66)
        Me.Glabel3.Name = "Glabel3"
        Me.Glabel3.Size = New System.Drawing.Size(52, 13)
        Me.Glabel3.TabIndex = 4
        Me.Glabel3.Text = "Suplidos"
        Me.Glabel3.ToolTipTex = Nothing
        '
        'Glabel4
        '
        Me.Glabel4.AutoSize = True
        Me.Glabel4.BackColor = System.Drawing.Color.Transparent
        Me.Glabel4.ForeColor = System.Drawing.Color.White
        Me.Glabel4.Location = New System.Drawing.Point(3, 87)
        Me.Glabel4.Name = "Glabel4"
        Me.Glabel4.Size = New System.Drawing.Size(34, 13)
        Me.Glabel4.TabIndex = 6
        Me.Glabel4.Text = "Tasas"
        Me.Glabel4.ToolTipTex = Nothing
        '
        'Glabel5
        '
        Me.Glabel5.AutoSize = True
        Me.Glabel5.BackColor = System.Drawing.Color.Transparent
        Me.Glabel5.ForeColor = System.Drawing.Color.White
        Me.Glabel5.Location = New System.Drawing.Point(136, 24)
        Me.Glabel5.Name = "Glabel5"
        Me.Glabel5.Size = New System.Drawing.Size(39, 13)
        Me.Glabel5.TabIndex = 8
        Me.Glabel5.Text = "Portes"
        Me.Glabel5.ToolTipTex = Nothing
        '
        'Glabel6
        '
        Me.Glabel6.AutoSize = True
        Me.Glabel6.BackColor = System.Drawing.Color.Transparent
        Me.Glabel6.ForeColor = System.Drawing.Color.White
        Me.Glabel6.Location = New System.Drawing.Point(136, 46)
        Me.Glabel6.Name = "Glabel6"
        Me.Glabel6.Size = New System.Drawing.Size(33, 13)
        Me.Glabel6.TabIndex = 9
        Me.Glabel6.Text = "R.Eq."
        Me.Glabel6.ToolTipTex = Nothing
        '
        'Glabel7
        '
        Me.Glabel7.AutoSize = True
        Me.Glabel7.BackColor = System.Drawing.Color.Transparent
        Me.Glabel7.ForeColor = System.Drawing.Color.White
        Me.Glabel7.Location = New System.Drawing.Point(136, 66)
        Me.Glabel7.Name = "Glabel7"
        Me.Glabel7.Size = New System.Drawing.Size(41, 13)
        Me.Glabel7.TabIndex = 10
        Me.Glabel7.Text = "I.R.P.F."
        Me.Glabel7.ToolTipTex = Nothing
        '
        'Glabel8
        '
        Me.Glabel8.AutoSize = True
        Me.Glabel8.BackColor = System.Drawing.Color.Transparent
        Me.Glabel8.ForeColor = System.Drawing.Color.White
        Me.Glabel8.Location = New System.Drawing.Point(592, 112)
        Me.Glabel8.Name = "Glabel8"
        Me.Glabel8.Size = New System.Drawing.Size(61, 13)
        Me.Glabel8.TabIndex = 11
        Me.Glabel8.Text = "Entregado"
        Me.Glabel8.ToolTipTex = "Cantidad entregada"
        '
        'Glabel9
        '
        Me.Glabel9.AutoSize = True
        Me.Glabel9.BackColor = System.Drawing.Color.Transparent
        Me.Glabel9.ForeColor = System.Drawing.Color.White
        Me.Glabel9.Location = New System.Drawing.Point(255, 24)
        Me.Glabel9.Name = "Glabel9"
        Me.Glabel9.Size = New System.Drawing.Size(69, 13)
        Me.Glabel9.TabIndex = 16
        Me.Glabel9.Text = "B.Imponible"
        Me.Glabel9.ToolTipTex = Nothing
        '
        'Glabel10
        '
        Me.Glabel10.AutoSize = True
        Me.Glabel10.BackColor = System.Drawing.Color.Transparent
        Me.Glabel10.ForeColor = System.Drawing.Color.White
        Me.Glabel10.Location = New System.Drawing.Point(255, 46)
        Me.Glabel10.Name = "Glabel10"
        Me.Glabel10.Size = New System.Drawing.Size(69, 13)
        Me.Glabel10.TabIndex = 18
        Me.Glabel10.Text = "B.Imponible"
        Me.Glabel10.ToolTipTex = Nothing
        '
        'Glabel11
        '
        Me.Glabel11.AutoSize = True
        Me.Glabel11.BackColor = System.Drawing.Color.Transparent
        Me.Glabel11.ForeColor = System.Drawing.Color.White
        Me.Glabel11.Location = New System.Drawing.Point(255, 67)
        Me.Glabel11.Name = "Glabel11"
        Me.Glabel11.Size = New System.Drawing.Size(69, 13)
        Me.Glabel11.TabIndex = 19
        Me.Glabel11.Text = "B.Imponible"
        Me.Glabel11.ToolTipTex = Nothing
        '
        'Glabel12
        '
        Me.Glabel12.AutoSize = True
        Me.Glabel12.BackColor = System.Drawing.Color.Transparent
        Me.Glabel12.ForeColor = System.Drawing.Color.White
        Me.Glabel12.Location = New System.Drawing.Point(255, 88)
        Me.Glabel12.Name = "Glabel12"
        Me.Glabel12.Size = New System.Drawing.Size(69, 13)
        Me.Glabel12.TabIndex = 20
        Me.Glabel12.Text = "B.Imponible"
        Me.Glabel12.ToolTipTex = Nothing
        '
        'Glabel13
        '
        Me.Glabel13.AutoSize = True
        Me.Glabel13.BackColor = System.Drawing.Color.Transparent
        Me.Glabel13.ForeColor = System.Drawing.Color.White
        Me.Glabel13.Location = New System.Drawing.Point(255, 3)
        Me.Glabel13.Name = "Glabel13"
        Me.Glabel13.Size = New System.Drawing.Size(42, 13)
        Me.Glabel13.TabIndex = 21
        Me.Glabel13.Text = "Exento"
        Me.Glabel13.ToolTipTex = Nothing
        '
        'GlabelIVA1
        '
        Me.GlabelIVA1.AutoSize = True
        Me.GlabelIVA1.BackColor = System.Drawing.Color.Transparent
        Me.GlabelIVA1.ForeColor = System.Drawing.Color.White
        Me.GlabelIVA1.Location = New System.Drawing.Point(420, 24)
        Me.GlabelIVA1.Name = "GlabelIVA1"
        Me.GlabelIVA1.Size = New System.Drawing.Size(33, 13)
        Me.GlabelIVA1.TabIndex = 26
        Me.GlabelIVA1.Text = "I.V.A."
        Me.GlabelIVA1.ToolTipTex = Nothing
        '
        'GlabelBITipo1
        '
        Me.GlabelBITipo1.AutoSize = True
        Me.GlabelBITipo1.BackColor = System.Drawing.Color.Transparent
        Me.GlabelBITipo1.ForeColor = System.Drawing.Color.White
        Me.GlabelBITipo1.Location = New System.Drawing.Point(319, 25)
        Me.GlabelBITipo1.Name = "GlabelBITipo1"
        Me.GlabelBITipo1.Size = New System.Drawing.Size(0, 13)
        Me.GlabelBITipo1.TabIndex = 28
        Me.GlabelBITipo1.ToolTipTex = Nothing
        '
        'GlabelBITipo2
        '
        Me.GlabelBITipo2.AutoSize = True
        Me.GlabelBITipo2.BackColor = System.Drawing.Color.Transparent
        Me.GlabelBITipo2.ForeColor = System.Drawing.Color.White
        Me.GlabelBITipo2.Location = New System.Drawing.Point(319, 46)
        Me.GlabelBITipo2.Name = "GlabelBITipo2"
        Me.GlabelBITipo2.Size = New System.Drawing.Size(0, 13)
        Me.GlabelBITipo2.TabIndex = 29
        Me.GlabelBITipo2.ToolTipTex = Nothing
        '
        'GlabelBITipo3
        '
        Me.GlabelBITipo3.AutoSize = True
        Me.GlabelBITipo3.BackColor = System.Drawing.Color.Transparent
        Me.GlabelBITipo3.ForeColor = System.Drawing.Color.White
        Me.GlabelBITipo3.Location = New System.Drawing.Point(319, 67)
        Me.GlabelBITipo3.Name = "GlabelBITipo3"
        Me.GlabelBITipo3.Size = New System.Drawing.Size(0, 13)
        Me.GlabelBITipo3.TabIndex = 30
        Me.GlabelBITipo3.ToolTipTex = Nothing
        '
        'GlabelBITipo4
        '
        Me.GlabelBITipo4.AutoSize = True
        Me.GlabelBITipo4.BackColor = System.Drawing.Color.Transparent
        Me.GlabelBITipo4.ForeColor = System.Drawing.Color.White
        Me.GlabelBITipo4.Location = New System.Drawing.Point(319, 87)
        Me.GlabelBITipo4.Name = "GlabelBITipo4"
        Me.GlabelBITipo4.Size = New System.Drawing.Size(0, 13)
        Me.GlabelBITipo4.TabIndex = 31
        Me.GlabelBITipo4.ToolTipTex = Nothing
        '
        'Glabel14
        '
        Me.Glabel14.AutoSize = True
        Me.Glabel14.BackColor = System.Drawing.Color.Transparent
        Me.Glabel14.ForeColor = System.Drawing.Color.White
        Me.Glabel14.Location = New System.Drawing.Point(420, 46)
        Me.Glabel14.Name = "Glabel14"
        Me.Glabel14.Size = New System.Drawing.Size(33, 13)
        Me.Glabel14.TabIndex = 35
        Me.Glabel14.Text = "I.V.A."
        Me.Glabel14.ToolTipTex = Nothing
        '
        'Glabel15
        '
        Me.Glabel15.AutoSize = True
        Me.Glabel15.BackColor = System.Drawing.Color.Transparent
        Me.Glabel15.ForeColor = System.Drawing.Color.White
        Me.Glabel15.Location = New System.Drawing.Point(420, 67)
        Me.Glabel15.Name = "Glabel15"
        Me.Glabel15.Size = New System.Drawing.Size(33, 13)
        Me.Glabel15.TabIndex = 36
        Me.Glabel15.Text = "I.V.A."
        Me.Glabel15.ToolTipTex = Nothing
        '
        'Glabel16
        '
        Me.Glabel16.AutoSize = True
        Me.Glabel16.BackColor = System.Drawing.Color.Transparent
        Me.Glabel16.ForeColor = System.Drawing.Color.White
        Me.Glabel16.Location = New System.Drawing.Point(420, 87)
        Me.Glabel16.Name = "Glabel16"
        Me.Glabel16.Size = New System.Drawing.Size(33, 13)
        Me.Glabel16.TabIndex = 37
        Me.Glabel16.Text = "I.V.A."
        Me.Glabel16.ToolTipTex = Nothing
        '
        'Glabel17
        '
        Me.Glabel17.AutoSize = True
        Me.Glabel17.BackColor = System.Drawing.Color.Transparent
        Me.Glabel17.ForeColor = System.Drawing.Color.White
        Me.Glabel17.Location = New System.Drawing.Point(608, 5)
        Me.Glabel17.Name = "Glabel17"
        Me.Glabel17.Size = New System.Drawing.Size(47, 13)
        Me.Glabel17.TabIndex = 38
        Me.Glabel17.Text = "T. Bruto"
        Me.Glabel17.ToolTipTex = Nothing
        '
        'Glabel18
        '
        Me.Glabel18.AutoSize = True
        Me.Glabel18.BackColor = System.Drawing.Color.Transparent
        Me.Glabel18.ForeColor = System.Drawing.Color.White
        Me.Glabel18.Location = New System.Drawing.Point(608, 26)
        Me.Glabel18.Name = "Glabel18"
        Me.Glabel18.Size = New System.Drawing.Size(31, 13)
        Me.Glabel18.TabIndex = 40
        Me.Glabel18.Text = "T.B.I."
        Me.Glabel18.ToolTipTex = Nothing
        '
        'Glabel19
        '
        Me.Glabel19.AutoSize = True
        Me.Glabel19.BackColor = System.Drawing.Color.Transparent
        Me.Glabel19.ForeColor = System.Drawing.Color.White
        Me.Glabel19.Location = New System.Drawing.Point(608, 46)
        Me.Glabel19.Name = "Glabel19"
        Me.Glabel19.Size = New System.Drawing.Size(41, 13)
        Me.Glabel19.TabIndex = 41
        Me.Glabel19.Text = "T.I.V.A."
        Me.Glabel19.ToolTipTex = Nothing
        '
        'Glabel20
        '
        Me.Glabel20.AutoSize = True
        Me.Glabel20.BackColor = System.Drawing.Color.Transparent
        Me.Glabel20.ForeColor = System.Drawing.Color.White
        Me.Glabel20.Location = New System.Drawing.Point(608, 67)
        Me.Glabel20.Name = "Glabel20"
        Me.Glabel20.Size = New System.Drawing.Size(35, 13)
        Me.Glabel20.TabIndex = 42
        Me.Glabel20.Text = "Total "
        Me.Glabel20.ToolTipTex = Nothing
        '
        'GlabelIVATipo11
        '
        Me.GlabelIVATipo11.AutoSize = True
        Me.GlabelIVATipo11.BackColor = System.Drawing.Color.Transparent
        Me.GlabelIVATipo11.ForeColor = System.Drawing.Color.White
        Me.GlabelIVATipo11.Location = New System.Drawing.Point(464, 26)
        Me.GlabelIVATipo11.Name = "GlabelIVATipo11"
        Me.GlabelIVATipo11.Size = New System.Drawing.Size(0, 13)
        Me.GlabelIVATipo11.TabIndex = 46
        Me.GlabelIVATipo11.ToolTipTex = Nothing
        '
        'GlabelIVATipo22
        '
        Me.GlabelIVATipo22.AutoSize = True
        Me.GlabelIVATipo22.BackColor = System.Drawing.Color.Transparent
        Me.GlabelIVATipo22.ForeColor = System.Drawing.Color.White
        Me.GlabelIVATipo22.Location = New System.Drawing.Point(464, 46)
        Me.GlabelIVATipo22.Name = "GlabelIVATipo22"
        Me.GlabelIVATipo22.Size = New System.Drawing.Size(0, 13)
        Me.GlabelIVATipo22.TabIndex = 47
        Me.GlabelIVATipo22.ToolTipTex = Nothing
        '
        'GlabelIVATipo33
        '
        Me.GlabelIVATipo33.AutoSize = True
        Me.GlabelIVATipo33.BackColor = System.Drawing.Color.Transparent
        Me.GlabelIVATipo33.ForeColor = System.Drawing.Color.White
        Me.GlabelIVATipo33.Location = New System.Drawing.Point(464, 66)
        Me.GlabelIVATipo33.Name = "GlabelIVATipo33"
        Me.GlabelIVATipo33.Size = New System.Drawing.Size(0, 13)
        Me.GlabelIVATipo33.TabIndex = 48
        Me.GlabelIVATipo33.ToolTipTex = Nothing
        '
        'GlabelIVATipo44
        '
        Me.GlabelIVATipo44.AutoSize = True
        Me.GlabelIVATipo44.BackColor = System.Drawing.Color.Transparent
        Me.GlabelIVATipo44.ForeColor = System.Drawing.Color.White
        Me.GlabelIVATipo44.Location = New System.Drawing.Point(464, 86)
        Me.GlabelIVATipo44.Name = "GlabelIVATipo44"
        Me.GlabelIVATipo44.Size = New System.Drawing.Size(0, 13)
        Me.GlabelIVATipo44.TabIndex = 49
        Me.GlabelIVATipo44.ToolTipTex = Nothing
        '
        'GTextBoxBI4
        '
        Me.GTextBoxBI4.Decimales = 2
        Me.GTextBoxBI4.ExistePuntoComa = False
        Me.GTextBoxBI4.Location = New System.Drawing.Point(342, 63)
        Me.GTextBoxBI4.Name = "GTextBoxBI4"
        Me.GTextBoxBI4.ReadOnly = True
        Me.GTextBoxBI4.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxBI4.Sololectura = False
        Me.GTextBoxBI4.TabIndex = 50
        Me.GTextBoxBI4.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxBI4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxBI4.Tipo = 1
        Me.GTextBoxBI4.ToolTipTex = "Base Imponible"
        '
        'GTexboxBI3
        '
        Me.GTexboxBI3.Decimales = 2
        Me.GTexboxBI3.ExistePuntoComa = False
        Me.GTexboxBI3.Location = New System.Drawing.Point(342, 42)
        Me.GTexboxBI3.Name = "GTexboxBI3"
        Me.GTexboxBI3.ReadOnly = True
        Me.GTexboxBI3.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxBI3.Sololectura = False
        Me.GTexboxBI3.TabIndex = 51
        Me.GTexboxBI3.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxBI3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxBI3.Tipo = 1
        Me.GTexboxBI3.ToolTipTex = "Base Imponible"
        '
        'GTexboxBI2
        '
        Me.GTexboxBI2.Decimales = 2
        Me.GTexboxBI2.ExistePuntoComa = False
        Me.GTexboxBI2.Location = New System.Drawing.Point(342, 21)
        Me.GTexboxBI2.Name = "GTexboxBI2"
        Me.GTexboxBI2.ReadOnly = True
        Me.GTexboxBI2.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxBI2.Sololectura = False
        Me.GTexboxBI2.TabIndex = 52
        Me.GTexboxBI2.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxBI2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxBI2.Tipo = 1
        Me.GTexboxBI2.ToolTipTex = "Base Imponible"
        '
        'GTexboxBIExento
        '
        Me.GTexboxBIExento.Decimales = 2
        Me.GTexboxBIExento.ExistePuntoComa = False
        Me.GTexboxBIExento.Location = New System.Drawing.Point(342, 0)
        Me.GTexboxBIExento.Name = "GTexboxBIExento"
        Me.GTexboxBIExento.ReadOnly = True
        Me.GTexboxBIExento.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxBIExento.Sololectura = False
        Me.GTexboxBIExento.TabIndex = 53
        Me.GTexboxBIExento.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxBIExento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxBIExento.Tipo = 1
        Me.GTexboxBIExento.ToolTipTex = "Exento"
        '
        'GTexboxTotBruto
        '
        Me.GTexboxTotBruto.Decimales = 2
        Me.GTexboxTotBruto.ExistePuntoComa = False
        Me.GTexboxTotBruto.Location = New System.Drawing.Point(675, 1)
        Me.GTexboxTotBruto.Name = "GTexboxTotBruto"
        Me.GTexboxTotBruto.ReadOnly = True
        Me.GTexboxTotBruto.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxTotBruto.Sololectura = False
        Me.GTexboxTotBruto.TabIndex = 54
        Me.GTexboxTotBruto.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxTotBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxTotBruto.Tipo = 1
        Me.GTexboxTotBruto.ToolTipTex = "Total bruto"
        '
        'GTexboxTOTBI
        '
        Me.GTexboxTOTBI.Decimales = 2
        Me.GTexboxTOTBI.ExistePuntoComa = False
        Me.GTexboxTOTBI.Location = New System.Drawing.Point(675, 22)
        Me.GTexboxTOTBI.Name = "GTexboxTOTBI"
        Me.GTexboxTOTBI.ReadOnly = True
        Me.GTexboxTOTBI.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxTOTBI.Sololectura = False
        Me.GTexboxTOTBI.TabIndex = 55
        Me.GTexboxTOTBI.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxTOTBI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxTOTBI.Tipo = 1
        Me.GTexboxTOTBI.ToolTipTex = "Total B.I."
        '
        'GTexboxTOTIVA
        '
        Me.GTexboxTOTIVA.Decimales = 2
        Me.GTexboxTOTIVA.ExistePuntoComa = False
        Me.GTexboxTOTIVA.Location = New System.Drawing.Point(675, 43)
        Me.GTexboxTOTIVA.Name = "GTexboxTOTIVA"
        Me.GTexboxTOTIVA.ReadOnly = True
        Me.GTexboxTOTIVA.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxTOTIVA.Sololectura = False
        Me.GTexboxTOTIVA.TabIndex = 56
        Me.GTexboxTOTIVA.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxTOTIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxTOTIVA.Tipo = 1
        Me.GTexboxTOTIVA.ToolTipTex = "Total I.V.A."
        '
        'GTexboxTOTFACTURA
        '
        Me.GTexboxTOTFACTURA.BackColor = System.Drawing.SystemColors.Control
        Me.GTexboxTOTFACTURA.Decimales = 2
        Me.GTexboxTOTFACTURA.ExistePuntoComa = False
        Me.GTexboxTOTFACTURA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GTexboxTOTFACTURA.ForeColor = System.Drawing.SystemColors.MenuText
        Me.GTexboxTOTFACTURA.Location = New System.Drawing.Point(675, 64)
        Me.GTexboxTOTFACTURA.Name = "GTexboxTOTFACTURA"
        Me.GTexboxTOTFACTURA.ReadOnly = True
        Me.GTexboxTOTFACTURA.Size = New System.Drawing.Size(75, 23)
        Me.GTexboxTOTFACTURA.Sololectura = False
        Me.GTexboxTOTFACTURA.TabIndex = 57
        Me.GTexboxTOTFACTURA.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxTOTFACTURA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxTOTFACTURA.Tipo = 1
        Me.GTexboxTOTFACTURA.ToolTipTex = "Total factura"
        '
        'GTexboxTasas
        '
        Me.GTexboxTasas.Decimales = 2
        Me.GTexboxTasas.ExistePuntoComa = False
        Me.GTexboxTasas.Location = New System.Drawing.Point(53, 84)
        Me.GTexboxTasas.Name = "GTexboxTasas"
        Me.GTexboxTasas.ReadOnly = True
        Me.GTexboxTasas.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxTasas.Sololectura = False
        Me.GTexboxTasas.TabIndex = 59
        Me.GTexboxTasas.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxTasas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxTasas.Tipo = 1
        Me.GTexboxTasas.ToolTipTex = "Tasas"
        '
        'GTexboxBI5
        '
        Me.GTexboxBI5.Decimales = 2
        Me.GTexboxBI5.ExistePuntoComa = False
        Me.GTexboxBI5.Location = New System.Drawing.Point(342, 84)
        Me.GTexboxBI5.Name = "GTexboxBI5"
        Me.GTexboxBI5.ReadOnly = True
        Me.GTexboxBI5.Size = New System.Drawing.Size(75, 22)
        Me.GTexboxBI5.Sololectura = False
        Me.GTexboxBI5.TabIndex = 60
        Me.GTexboxBI5.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTexboxBI5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTexboxBI5.Tipo = 1
        Me.GTexboxBI5.ToolTipTex = Nothing
        '
        'GTextBoxIVA2
        '
        Me.GTextBoxIVA2.Decimales = 2
        Me.GTextBoxIVA2.ExistePuntoComa = False
        Me.GTextBoxIVA2.Location = New System.Drawing.Point(530, 21)
        Me.GTextBoxIVA2.Name = "GTextBoxIVA2"
        Me.GTextBoxIVA2.ReadOnly = True
        Me.GTextBoxIVA2.Size = New System.Drawing.Size(68, 22)
        Me.GTextBoxIVA2.Sololectura = False
        Me.GTextBoxIVA2.TabIndex = 61
        Me.GTextBoxIVA2.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxIVA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxIVA2.Tipo = 1
        Me.GTextBoxIVA2.ToolTipTex = "I.V.A."
        '
        'GTextBoxIVA3
        '
        Me.GTextBoxIVA3.Decimales = 2
        Me.GTextBoxIVA3.ExistePuntoComa = False
        Me.GTextBoxIVA3.Location = New System.Drawing.Point(530, 42)
        Me.GTextBoxIVA3.Name = "GTextBoxIVA3"
        Me.GTextBoxIVA3.ReadOnly = True
        Me.GTextBoxIVA3.Size = New System.Drawing.Size(68, 22)
        Me.GTextBoxIVA3.Sololectura = False
        Me.GTextBoxIVA3.TabIndex = 62
        Me.GTextBoxIVA3.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxIVA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxIVA3.Tipo = 1
        Me.GTextBoxIVA3.ToolTipTex = Nothing
        '
        'GTextBoxIVA4
        '
        Me.GTextBoxIVA4.Decimales = 2
        Me.GTextBoxIVA4.ExistePuntoComa = False
        Me.GTextBoxIVA4.Location = New System.Drawing.Point(530, 63)
        Me.GTextBoxIVA4.Name = "GTextBoxIVA4"
        Me.GTextBoxIVA4.ReadOnly = True
        Me.GTextBoxIVA4.Size = New System.Drawing.Size(68, 22)
        Me.GTextBoxIVA4.Sololectura = False
        Me.GTextBoxIVA4.TabIndex = 63
        Me.GTextBoxIVA4.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxIVA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxIVA4.Tipo = 1
        Me.GTextBoxIVA4.ToolTipTex = Nothing
        '
        'GTextBoxIVA5
        '
        Me.GTextBoxIVA5.Decimales = 2
        Me.GTextBoxIVA5.ExistePuntoComa = False
        Me.GTextBoxIVA5.Location = New System.Drawing.Point(530, 84)
        Me.GTextBoxIVA5.Name = "GTextBoxIVA5"
        Me.GTextBoxIVA5.ReadOnly = True
        Me.GTextBoxIVA5.Size = New System.Drawing.Size(68, 22)
        Me.GTextBoxIVA5.Sololectura = False
        Me.GTextBoxIVA5.TabIndex = 64
        Me.GTextBoxIVA5.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxIVA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxIVA5.Tipo = 1
        Me.GTextBoxIVA5.ToolTipTex = Nothing
        '
        'GTextBoxPortes
        '
        Me.GTextBoxPortes.Decimales = 0
        Me.GTextBoxPortes.ExistePuntoComa = False
        Me.GTextBoxPortes.Location = New System.Drawing.Point(179, 21)
        Me.GTextBoxPortes.Name = "GTextBoxPortes"
        Me.GTextBoxPortes.ReadOnly = True
        Me.GTextBoxPortes.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxPortes.Sololectura = False
        Me.GTextBoxPortes.TabIndex = 65
        Me.GTextBoxPortes.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxPortes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxPortes.Tipo = 1
        Me.GTextBoxPortes.ToolTipTex = Nothing
        '
        'GTextBoxREQ
        '
        Me.GTextBoxREQ.Decimales = 2
        Me.GTextBoxREQ.ExistePuntoComa = False
        Me.GTextBoxREQ.Location = New System.Drawing.Point(179, 42)
        Me.GTextBoxREQ.Name = "GTextBoxREQ"
        Me.GTextBoxREQ.ReadOnly = True
        Me.GTextBoxREQ.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxREQ.Sololectura = False
        Me.GTextBoxREQ.TabIndex = 66
        Me.GTextBoxREQ.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxREQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxREQ.Tipo = 1
        Me.GTextBoxREQ.ToolTipTex = Nothing
        '
        'GTextBoxIRPF
        '
        Me.GTextBoxIRPF.Decimales = 0
        Me.GTextBoxIRPF.ExistePuntoComa = False
        Me.GTextBoxIRPF.Location = New System.Drawing.Point(179, 63)
        Me.GTextBoxIRPF.Name = "GTextBoxIRPF"
        Me.GTextBoxIRPF.ReadOnly = True
        Me.GTextBoxIRPF.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxIRPF.Sololectura = False
        Me.GTextBoxIRPF.TabIndex = 67
        Me.GTextBoxIRPF.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxIRPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxIRPF.Tipo = 1
        Me.GTextBoxIRPF.ToolTipTex = Nothing
        '
        'GTextBoxEntrega
        '
        Me.GTextBoxEntrega.Decimales = 2
        Me.GTextBoxEntrega.ExistePuntoComa = False
        Me.GTextBoxEntrega.ForeColor = System.Drawing.Color.Red
        Me.GTextBoxEntrega.Location = New System.Drawing.Point(675, 109)
        Me.GTextBoxEntrega.Name = "GTextBoxEntrega"
        Me.GTextBoxEntrega.ReadOnly = True
        Me.GTextBoxEntrega.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxEntrega.Sololectura = False
        Me.GTextBoxEntrega.TabIndex = 68
        Me.GTextBoxEntrega.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxEntrega.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxEntrega.Tipo = 1
        Me.GTextBoxEntrega.ToolTipTex = Nothing
        '
        'GTextBoxDto
        '
        Me.GTextBoxDto.Decimales = 2
        Me.GTextBoxDto.ExistePuntoComa = False
        Me.GTextBoxDto.Location = New System.Drawing.Point(53, 21)
        Me.GTextBoxDto.Name = "GTextBoxDto"
        Me.GTextBoxDto.ReadOnly = True
        Me.GTextBoxDto.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxDto.Sololectura = False
        Me.GTextBoxDto.TabIndex = 69
        Me.GTextBoxDto.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxDto.Tipo = 1
        Me.GTextBoxDto.ToolTipTex = Nothing
        '
        'GTextDtopp
        '
        Me.GTextDtopp.Decimales = 2
        Me.GTextDtopp.ExistePuntoComa = False
        Me.GTextDtopp.Location = New System.Drawing.Point(53, 42)
        Me.GTextDtopp.Name = "GTextDtopp"
        Me.GTextDtopp.ReadOnly = True
        Me.GTextDtopp.Size = New System.Drawing.Size(75, 22)
        Me.GTextDtopp.Sololectura = False
        Me.GTextDtopp.TabIndex = 70
        Me.GTextDtopp.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextDtopp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextDtopp.Tipo = 1
        Me.GTextDtopp.ToolTipTex = Nothing
        '
        'GTextBoxSuplidos
        '
        Me.GTextBoxSuplidos.Decimales = 2
        Me.GTextBoxSuplidos.ExistePuntoComa = False
        Me.GTextBoxSuplidos.Location = New System.Drawing.Point(53, 63)
        Me.GTextBoxSuplidos.Name = "GTextBoxSuplidos"
        Me.GTextBoxSuplidos.ReadOnly = True
        Me.GTextBoxSuplidos.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxSuplidos.Sololectura = False
        Me.GTextBoxSuplidos.TabIndex = 71
        Me.GTextBoxSuplidos.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxSuplidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxSuplidos.Tipo = 1
        Me.GTextBoxSuplidos.ToolTipTex = Nothing
        '
        'LabelReq1
        '
        Me.LabelReq1.AutoSize = True
        Me.LabelReq1.BackColor = System.Drawing.Color.Transparent
        Me.LabelReq1.ForeColor = System.Drawing.Color.White
        Me.LabelReq1.Location = New System.Drawing.Point(484, 26)
        Me.LabelReq1.Name = "LabelReq1"
        Me.LabelReq1.Size = New System.Drawing.Size(0, 13)
        Me.LabelReq1.TabIndex = 72
        '
        'LabelIrpf1
        '
        Me.LabelIrpf1.AutoSize = True
        Me.LabelIrpf1.BackColor = System.Drawing.Color.Transparent
        Me.LabelIrpf1.ForeColor = System.Drawing.Color.White
        Me.LabelIrpf1.Location = New System.Drawing.Point(510, 26)
        Me.LabelIrpf1.Name = "LabelIrpf1"
        Me.LabelIrpf1.Size = New System.Drawing.Size(0, 13)
        Me.LabelIrpf1.TabIndex = 73
        '
        'LabelReq2
        '
        Me.LabelReq2.AutoSize = True
        Me.LabelReq2.BackColor = System.Drawing.Color.Transparent
        Me.LabelReq2.ForeColor = System.Drawing.Color.White
        Me.LabelReq2.Location = New System.Drawing.Point(484, 46)
        Me.LabelReq2.Name = "LabelReq2"
        Me.LabelReq2.Size = New System.Drawing.Size(0, 13)
        Me.LabelReq2.TabIndex = 74
        '
        'LabelReq3
        '
        Me.LabelReq3.AutoSize = True
        Me.LabelReq3.BackColor = System.Drawing.Color.Transparent
        Me.LabelReq3.ForeColor = System.Drawing.Color.White
        Me.LabelReq3.Location = New System.Drawing.Point(484, 66)
        Me.LabelReq3.Name = "LabelReq3"
        Me.LabelReq3.Size = New System.Drawing.Size(0, 13)
        Me.LabelReq3.TabIndex = 75
        '
        'LabelReq4
        '
        Me.LabelReq4.AutoSize = True
        Me.LabelReq4.BackColor = System.Drawing.Color.Transparent
        Me.LabelReq4.ForeColor = System.Drawing.Color.White
        Me.LabelReq4.Location = New System.Drawing.Point(484, 86)
        Me.LabelReq4.Name = "LabelReq4"
        Me.LabelReq4.Size = New System.Drawing.Size(0, 13)
        Me.LabelReq4.TabIndex = 76
        '
        'LabelIrpf2
        '
        Me.LabelIrpf2.AutoSize = True
        Me.LabelIrpf2.BackColor = System.Drawing.Color.Transparent
        Me.LabelIrpf2.ForeColor = System.Drawing.Color.White
        Me.LabelIrpf2.Location = New System.Drawing.Point(510, 46)
        Me.LabelIrpf2.Name = "LabelIrpf2"
        Me.LabelIrpf2.Size = New System.Drawing.Size(0, 13)
        Me.LabelIrpf2.TabIndex = 77
        '
        'LabelIrpf3
        '
        Me.LabelIrpf3.AutoSize = True
        Me.LabelIrpf3.BackColor = System.Drawing.Color.Transparent
        Me.LabelIrpf3.ForeColor = System.Drawing.Color.White
        Me.LabelIrpf3.Location = New System.Drawing.Point(510, 66)
        Me.LabelIrpf3.Name = "LabelIrpf3"
        Me.LabelIrpf3.Size = New System.Drawing.Size(0, 13)
        Me.LabelIrpf3.TabIndex = 78
        '
        'LabelIrpf4
        '
        Me.LabelIrpf4.AutoSize = True
        Me.LabelIrpf4.BackColor = System.Drawing.Color.Transparent
        Me.LabelIrpf4.ForeColor = System.Drawing.Color.White
        Me.LabelIrpf4.Location = New System.Drawing.Point(510, 86)
        Me.LabelIrpf4.Name = "LabelIrpf4"
        Me.LabelIrpf4.Size = New System.Drawing.Size(0, 13)
        Me.LabelIrpf4.TabIndex = 79
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(477, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Req."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(503, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "Irpf."
        '
        'GTextBoxNumericoAPAGAR
        '
        Me.GTextBoxNumericoAPAGAR.Decimales = 2
        Me.GTextBoxNumericoAPAGAR.ExistePuntoComa = False
        Me.GTextBoxNumericoAPAGAR.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.GTextBoxNumericoAPAGAR.Location = New System.Drawing.Point(675, 130)
        Me.GTextBoxNumericoAPAGAR.Name = "GTextBoxNumericoAPAGAR"
        Me.GTextBoxNumericoAPAGAR.ReadOnly = True
        Me.GTextBoxNumericoAPAGAR.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxNumericoAPAGAR.Sololectura = False
        Me.GTextBoxNumericoAPAGAR.TabIndex = 82
        Me.GTextBoxNumericoAPAGAR.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxNumericoAPAGAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxNumericoAPAGAR.Tipo = 1
        Me.GTextBoxNumericoAPAGAR.ToolTipTex = "Total a pagar"
        '
        'Glabel21
        '
        Me.Glabel21.AutoSize = True
        Me.Glabel21.BackColor = System.Drawing.Color.Transparent
        Me.Glabel21.ForeColor = System.Drawing.Color.White
        Me.Glabel21.Location = New System.Drawing.Point(592, 135)
        Me.Glabel21.Name = "Glabel21"
        Me.Glabel21.Size = New System.Drawing.Size(73, 13)
        Me.Glabel21.TabIndex = 83
        Me.Glabel21.Text = "Total a Pagar"
        Me.Glabel21.ToolTipTex = Nothing
        '
        'GlabelTransparente
        '
        Me.GlabelTransparente.BackColor = System.Drawing.SystemColors.Control
        Me.GlabelTransparente.Location = New System.Drawing.Point(2, 1)
        Me.GlabelTransparente.Name = "GlabelTransparente"
        Me.GlabelTransparente.Size = New System.Drawing.Size(746, 163)
        Me.GlabelTransparente.TabIndex = 84
        Me.GlabelTransparente.ToolTipTex = Nothing
        '
        'GTextBoxNumericoBonificacion
        '
        Me.GTextBoxNumericoBonificacion.Decimales = 2
        Me.GTextBoxNumericoBonificacion.ExistePuntoComa = False
        Me.GTextBoxNumericoBonificacion.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.GTextBoxNumericoBonificacion.Location = New System.Drawing.Point(675, 88)
        Me.GTextBoxNumericoBonificacion.Name = "GTextBoxNumericoBonificacion"
        Me.GTextBoxNumericoBonificacion.ReadOnly = True
        Me.GTextBoxNumericoBonificacion.Size = New System.Drawing.Size(75, 22)
        Me.GTextBoxNumericoBonificacion.Sololectura = False
        Me.GTextBoxNumericoBonificacion.TabIndex = 85
        Me.GTextBoxNumericoBonificacion.Tecla = TelvoVia.TazaMenu.NoMostrarMenu
        Me.GTextBoxNumericoBonificacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GTextBoxNumericoBonificacion.Tipo = 1
        Me.GTextBoxNumericoBonificacion.ToolTipTex = "Bonificación"
        '
        'Glabel22
        '
        Me.Glabel22.AutoSize = True
        Me.Glabel22.BackColor = System.Drawing.Color.Transparent
        Me.Glabel22.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Glabel22.ForeColor = System.Drawing.Color.White
        Me.Glabel22.Location = New System.Drawing.Point(599, 90)
        Me.Glabel22.Name = "Glabel22"
        Me.Glabel22.Size = New System.Drawing.Size(71, 13)
        Me.Glabel22.TabIndex = 86
        Me.Glabel22.Text = "Bonificación"
        Me.Glabel22.ToolTipTex = Nothing
        '
        'GPieDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GTextBoxNumericoBonificacion)
        Me.Controls.Add(Me.GlabelTransparente)
        Me.Controls.Add(Me.Glabel21)
        Me.Controls.Add(Me.GTextBoxNumericoAPAGAR)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelIrpf4)
        Me.Controls.Add(Me.LabelIrpf3)
        Me.Controls.Add(Me.LabelIrpf2)
        Me.Controls.Add(Me.LabelReq4)
        Me.Controls.Add(Me.LabelReq3)
        Me.Controls.Add(Me.LabelReq2)
        Me.Controls.Add(Me.LabelIrpf1)
        Me.Controls.Add(Me.LabelReq1)
        Me.Controls.Add(Me.GTextBoxSuplidos)
        Me.Controls.Add(Me.GTextDtopp)
        Me.Controls.Add(Me.GTextBoxDto)
        Me.Controls.Add(Me.GTextBoxEntrega)
        Me.Controls.Add(Me.GTextBoxIRPF)
        Me.Controls.Add(Me.GTextBoxREQ)
        Me.Controls.Add(Me.GTextBoxPortes)
        Me.Controls.Add(Me.GTextBoxIVA5)
        Me.Controls.Add(Me.GTextBoxIVA4)
        Me.Controls.Add(Me.GTextBoxIVA3)
        Me.Controls.Add(Me.GTextBoxIVA2)
        Me.Controls.Add(Me.GTexboxBI5)
        Me.Controls.Add(Me.GTexboxTasas)
        Me.Controls.Add(Me.GTexboxTOTFACTURA)
        Me.Controls.Add(Me.GTexboxTOTIVA)
        Me.Controls.Add(Me.GTexboxTOTBI)
        Me.Controls.Add(Me.GTexboxTotBruto)
        Me.Controls.Add(Me.GTexboxBIExento)
        Me.Controls.Add(Me.GTexboxBI2)
        Me.Controls.Add(Me.GTexboxBI3)
        Me.Controls.Add(Me.GTextBoxBI4)
        Me.Controls.Add(Me.GlabelIVATipo44)
        Me.Controls.Add(Me.GlabelIVATipo33)
        Me.Controls.Add(Me.GlabelIVATipo22)
        Me.Controls.Add(Me.GlabelIVATipo11)
        Me.Controls.Add(Me.Glabel20)
        Me.Controls.Add(Me.Glabel19)
        Me.Controls.Add(Me.Glabel18)
        Me.Controls.Add(Me.Glabel17)
        Me.Controls.Add(Me.Glabel16)
        Me.Controls.Add(Me.Glabel15)
        Me.Controls.Add(Me.Glabel14)
        Me.Controls.Add(Me.GlabelBITipo4)
        Me.Controls.Add(Me.GlabelBITipo3)
        Me.Controls.Add(Me.GlabelBITipo2)
        Me.Controls.Add(Me.GlabelBITipo1)
        Me.Controls.Add(Me.GlabelIVA1)
        Me.Controls.Add(Me.Glabel13)
        Me.Controls.Add(Me.Glabel12)
        Me.Controls.Add(Me.Glabel11)
        Me.Controls.Add(Me.Glabel10)
        Me.Controls.Add(Me.Glabel9)
        Me.Controls.Add(Me.Glabel8)
        Me.Controls.Add(Me.Glabel7)
        Me.Controls.Add(Me.Glabel6)
        Me.Controls.Add(Me.Glabel5)
        Me.Controls.Add(Me.Glabel4)
        Me.Controls.Add(Me.Glabel3)
        Me.Controls.Add(Me.Glabel2)
        Me.Controls.Add(Me.Glabel1)
        Me.Controls.Add(Me.Glabel22)
        Me.Name = "GPieDocumento"
        Me.Size = New System.Drawing.Size(752, 163)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Glabel1 As TelvoVia.Glabel
    Friend WithEvents Glabel2 As TelvoVia.Glabel
    Friend WithEvents Glabel3 As TelvoVia.Glabel
    Friend WithEvents Glabel4 As TelvoVia.Glabel
    Friend WithEvents Glabel5 As TelvoVia.Glabel
    Friend WithEvents Glabel6 As TelvoVia.Glabel
    Friend WithEvents Glabel7 As TelvoVia.Glabel
    Friend WithEvents Glabel8 As TelvoVia.Glabel
    Friend WithEvents Glabel9 As TelvoVia.Glabel
    Friend WithEvents Glabel10 As TelvoVia.Glabel
    Friend WithEvents Glabel11 As TelvoVia.Glabel
    Friend WithEvents Glabel12 As TelvoVia.Glabel
    Friend WithEvents Glabel13 As TelvoVia.Glabel
    Friend WithEvents GlabelIVA1 As TelvoVia.Glabel
    Friend WithEvents GlabelBITipo1 As TelvoVia.Glabel
    Friend WithEvents GlabelBITipo2 As TelvoVia.Glabel
    Friend WithEvents GlabelBITipo3 As TelvoVia.Glabel
    Friend WithEvents GlabelBITipo4 As TelvoVia.Glabel
    Friend WithEvents Glabel14 As TelvoVia.Glabel
    Friend WithEvents Glabel15 As TelvoVia.Glabel
    Friend WithEvents Glabel16 As TelvoVia.Glabel
    Friend WithEvents Glabel17 As TelvoVia.Glabel
    Friend WithEvents Glabel18 As TelvoVia.Glabel
    Friend WithEvents Glabel19 As TelvoVia.Glabel
    Friend WithEvents Glabel20 As TelvoVia.Glabel
    Friend WithEvents GlabelIVATipo11 As TelvoVia.Glabel
    Friend WithEvents GlabelIVATipo22 As TelvoVia.Glabel
    Friend WithEvents GlabelIVATipo33 As TelvoVia.Glabel
    Friend WithEvents GlabelIVATipo44 As TelvoVia.Glabel
    Friend WithEvents GTextBoxBI4 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxBI3 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxBI2 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxBIExento As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxTotBruto As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxTOTBI As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxTOTIVA As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxTOTFACTURA As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxTasas As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTexboxBI5 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxIVA2 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxIVA3 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxIVA4 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxIVA5 As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxPortes As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxREQ As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxIRPF As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxEntrega As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxDto As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextDtopp As TelvoVia.GTextBoxNumerico
    Friend WithEvents GTextBoxSuplidos As TelvoVia.GTextBoxNumerico
    Friend WithEvents LabelReq1 As System.Windows.Forms.Label
    Friend WithEvents LabelIrpf1 As System.Windows.Forms.Label
    Friend WithEvents LabelReq2 As System.Windows.Forms.Label
    Friend WithEvents LabelReq3 As System.Windows.Forms.Label
    Friend WithEvents LabelReq4 As System.Windows.Forms.Label
    Friend WithEvents LabelIrpf2 As System.Windows.Forms.Label
    Friend WithEvents LabelIrpf3 As System.Windows.Forms.Label
    Friend WithEvents LabelIrpf4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GTextBoxNumericoAPAGAR As TelvoVia.GTextBoxNumerico
    Friend WithEvents Glabel21 As TelvoVia.Glabel
    Friend WithEvents GlabelTransparente As TelvoVia.GlabelTransparente
    Friend WithEvents GTextBoxNumericoBonificacion As TelvoVia.GTextBoxNumerico
    Friend WithEvents Glabel22 As TelvoVia.Glabel

End Class
