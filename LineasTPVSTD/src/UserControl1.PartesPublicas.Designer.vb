Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents JDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EneroDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FebreroDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MarzoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AbrilDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MayoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents JunioDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents JulioDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AgostoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SeptiembreDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents OctubreDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NoviembreDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DiciembreDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdarticuloDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CualquierDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdfamiliaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdmarcaDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdarticuloDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdalmacenDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idcodigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FecaducidadDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesMarca As System.Windows.Forms.DataGridViewTextBoxColumn

    Friend WithEvents SerialPort As System.IO.Ports.SerialPort

    Friend WithEvents rtbReceived As System.Windows.Forms.TextBox
    Friend WithEvents EjercicioDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdcentroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerieDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdclienteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NliDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdarticuloDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesArticuloDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CanservidaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DtoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IvaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdalmacenDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Eurosagen2DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdmarcaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdmodeloDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NserieDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn

    Public Event Cancelar As CancelarEventHandler
    Public Event Cobrar As CobrarEventHandler
    Public Event Reset As ResetEventHandler
    Public Event ActualizaCadena As ActualizaCadenaEventHandler
    Public Event RecuperaTicket As RecuperaTicketEventHandler
    Public Event ResetDevolucion As ResetDevolucionEventHandler
    Public Event BorraCantidadBoton As BorraCantidadBotonEventHandler
    Public Event StockMinimo As StockMinimoEventHandler
    Public Event Caducidad As CaducidadEventHandler
    Public Event NoStock As NoStockEventHandler
    Public Event Tarjeta As TarjetaEventHandler
    Public Event NumeroSerie As NumeroSerieEventHandler
    Public Event VFD As VFDEventHandler
    Public Event Mensaje As MensajeEventHandler

#Region "Partes Publicas"

    <System.ComponentModel.Description("Ejercicio"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Ejercicio() As Short
        Get
            Ejercicio = intEjercicio
        End Get
        Set(ByVal value As Short)
            intEjercicio = value
        End Set
    End Property

    Private Function ShouldSerializeEjercicio() As Boolean
        Return intEjercicio <> Date.Now().Year
    End Function

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Centro"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Centro() As Integer
        Get
            Centro = intCentro
        End Get
        Set(ByVal value As Integer)
            intCentro = value
        End Set
    End Property

    <System.ComponentModel.Description("Serie"), _
    System.ComponentModel.Category("ZalreRa"), _
    System.ComponentModel.DefaultValue("")> _
    Public Property Serie() As String
        Get
            Serie = strSerie
        End Get
        Set(ByVal value As String)
            strSerie = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Numero() As Integer
        Get
            Numero = intNumero
        End Get
        Set(ByVal value As Integer)
            intNumero = value
            Me.NumeroTicketLabel.Text = CStr(IIf(value = 0, "", value.ToString))
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property FechaTerminal() As Date
        Get
            FechaTerminal = fecFecha
        End Get
        Set(ByVal value As Date)
            fecFecha = value
        End Set
    End Property

    <System.ComponentModel.Description("Cadena de conexion"), _
   System.ComponentModel.Category("ZalreRa"), _
  System.ComponentModel.DefaultValue("")> _
    Public Property CadenaConexion() As String
        Get
            CadenaConexion = Cadena
        End Get
        Set(ByVal Valor As String)
            Cadena = Valor
            If Trim(Valor).Length > 0 Then
                My.Settings.ConexionGestion = Valor
                RaiseEvent ActualizaCadena(Valor)
                Foco()
            End If
        End Set
    End Property


    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
    System.ComponentModel.Category("ZalreRa")> _
 Public Property CantidadArticulos() As Integer
        Get
            CantidadArticulos = LineasTicketRadGridView.Rows.Count
        End Get
        Set(ByVal value As Integer)
            intCantidadArticulos = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property Items() As Integer
        Get
            Items = 0
        End Get
        Set(ByVal value As Integer)
            CantidadArticulosLabel.Text = LineasTicketRadGridView.Rows.Count.ToString
            CantidadArticulosLabel.ForeColor = Color.Black
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
    System.ComponentModel.Category("ZalreRa")> _
    Public Property BI() As Double
        Get
            Dim dblSuma As Double = 0
            If IsNumeric(SubTotalLabel.Text) Then
                dblSuma = CDbl(SubTotalLabel.Text)
            End If
            BI = dblSuma
        End Get
        Set(ByVal value As Double)
            SubTotalLabel.Text = Math.Round(value, 2, MidpointRounding.AwayFromZero).ToString
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
      System.ComponentModel.Description("Numero"), _
      System.ComponentModel.Category("ZalreRa")> _
      Public Property DtoCabecera() As Double
        Get
            Dim dblSuma As Double = 0
            If IsNumeric(DtoLabel.Text) Then
                dblSuma = CDbl(DtoLabel.Text)
            End If
            DtoCabecera = dblSuma
        End Get
        Set(ByVal value As Double)
            DtoLabel.Text = value.ToString
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
     System.ComponentModel.Description("Numero"), _
     System.ComponentModel.Category("ZalreRa")> _
        Public Property Iva() As Double
        Get
            Dim dblSuma As Double = 0
            If IsNumeric(IvaLabel.Text) Then
                dblSuma = CDbl(IvaLabel.Text)
            End If
            Iva = dblSuma
        End Get
        Set(ByVal value As Double)
            IvaLabel.Text = Math.Round(value, 2, MidpointRounding.AwayFromZero).ToString
        End Set
    End Property

    <System.ComponentModel.Description("Numero"), _
  System.ComponentModel.Category("ZalreRa")> _
   Public Property Bonificacion() As Double
        Get
            Dim dblTotal As Double = 0
            If IsNumeric(BonificacionLabel.Text) Then
                dblTotal = CDbl(BonificacionLabel.Text)
            End If
            dblBonifica = dblTotal
            Return dblBonifica
        End Get
        Set(ByVal value As Double)
            dblBonifica = value
            BonificacionLabel.Text = CStr(value)
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Numero"), _
  System.ComponentModel.Category("ZalreRa")> _
  Public Property TotalTicket() As Double
        Get
            Dim dblTotal As Double = 0
            If IsNumeric(TotalTicketLabel.Text) Then
                dblTotal = CDbl(TotalTicketLabel.Text)
            End If
            TotalTicket = dblTotal
        End Get
        Set(ByVal value As Double)
            TotalTicketLabel.Text = value.ToString
        End Set
    End Property

    <System.ComponentModel.Description("Numero"), _
   System.ComponentModel.Category("ZalreRa")> _
   Public Property ImporteEntregado() As Double
        Get
            Return dblImporteEntregado
        End Get
        Set(ByVal value As Double)
            dblImporteEntregado = value
            EntregadoLabel.Text = CStr(value)
        End Set
    End Property

#End Region


End Class
