Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim nliGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim ejercicioGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim idcentroGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim serieGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim idarticuloGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim nserieGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim descripcionGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn7 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim dtoGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim DesIvaGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim totalGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim pesoGridViewDecimalColumn As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim controlnserieGridViewTextBoxColumn As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView
        Me.LineasRadPageViewPage = New Telerik.WinControls.UI.RadPageViewPage
        Me.FacturaRadGridView = New Telerik.WinControls.UI.RadGridView
        Me.Factura2BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSFactura2 = New FacturaSTDTPV.DSFactura2
        Me.GPanel1 = New TelvoVia.GPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.loteRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Factura2BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSFactura2Registro = New FacturaSTDTPV.DSFactura2Registro
        Me.GComboboxNSerie = New Telerik.WinControls.UI.RadTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GBotonOk = New Telerik.WinControls.UI.RadButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoDto = New Telerik.WinControls.UI.RadTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoPrecio = New Telerik.WinControls.UI.RadTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GTextBoxNumericoCantidadServidad = New Telerik.WinControls.UI.RadTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.IVARadComboBox = New System.Windows.Forms.ComboBox
        Me.DSIva = New FacturaSTDTPV.DSIva
        Me.Label6 = New System.Windows.Forms.Label
        Me.GComboboxAlmacen = New System.Windows.Forms.ComboBox
        Me.DSAlmacen = New FacturaSTDTPV.DSAlmacen
        Me.Label3 = New System.Windows.Forms.Label
        Me.GTexboxDescripcion = New Telerik.WinControls.UI.RadTextBox
        Me.GTexboxArticulo = New Telerik.WinControls.UI.RadTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GBotonArticulo = New Telerik.WinControls.UI.RadButton
        Me.ArticuloCodigoDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn12 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn13 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn14 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn15 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn16 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn17 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn18 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn19 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn20 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn21 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn22 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn80 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn82 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewTextBoxColumn83 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn84 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn85 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn86 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn87 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn88 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn89 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn90 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn91 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn92 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn93 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn94 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn23 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn95 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn96 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn97 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn98 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn99 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn100 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn102 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn103 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn104 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArticuloBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticuloCodigo = New FacturaSTDTPV.DSArticuloCodigo
        Me.BorrarRadButton = New Telerik.WinControls.UI.RadButton
        Me.ArticuloEANDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn105 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn106 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn107 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn108 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn109 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn112 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn113 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn115 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn116 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn117 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn118 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn119 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn120 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn121 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn24 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn122 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn123 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn124 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn125 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn126 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn127 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn128 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn129 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn130 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn131 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn132 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn133 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn134 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn135 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn136 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn137 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn138 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn139 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn25 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn26 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn27 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn28 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn29 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn30 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn31 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn32 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn33 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn34 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn35 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn36 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn140 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn141 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn142 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn143 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn144 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn145 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn146 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn147 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn148 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn149 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn150 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn151 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn152 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn153 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn154 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn155 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn156 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn157 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn158 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn159 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn160 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn161 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn162 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn163 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn37 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn164 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn165 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn38 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn39 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn166 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn167 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn168 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn40 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn41 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn42 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn169 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn43 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn170 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn171 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn172 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn173 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn174 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn44 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn175 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn176 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn177 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn178 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn179 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn180 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn181 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn45 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn182 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn183 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn184 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn185 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn186 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewTextBoxColumn187 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn188 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn189 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn190 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn191 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn192 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn193 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn194 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn195 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn196 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn197 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn198 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn46 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn199 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn200 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn201 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn202 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn203 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn204 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn205 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn206 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn207 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn208 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArticuloBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSArticuloEAN = New FacturaSTDTPV.DSArticuloEAN
        Me.AlmacenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlmacenTableAdapter = New FacturaSTDTPV.DSAlmacenTableAdapters.almacenTableAdapter
        Me.IvaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IvaTableAdapter = New FacturaSTDTPV.DSIvaTableAdapters.IvaTableAdapter
        Me.Factura2TableAdapter = New FacturaSTDTPV.DSFactura2TableAdapters.factura2TableAdapter
        Me.Factura2TableAdapter1 = New FacturaSTDTPV.DSFactura2RegistroTableAdapters.factura2TableAdapter
        Me.ArticuloTableAdapter = New FacturaSTDTPV.DSArticuloCodigoTableAdapters.articuloTableAdapter
        Me.ArticuloTableAdapter1 = New FacturaSTDTPV.DSArticuloEANTableAdapters.articuloTableAdapter
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.LineasRadPageViewPage.SuspendLayout()
        CType(Me.FacturaRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FacturaRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factura2BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSFactura2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPanel1.SuspendLayout()
        CType(Me.loteRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factura2BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSFactura2Registro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GComboboxNSerie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloCodigoDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloEANDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadPageView1
        '
        Me.RadPageView1.Controls.Add(Me.LineasRadPageViewPage)
        Me.RadPageView1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.LineasRadPageViewPage
        Me.RadPageView1.Size = New System.Drawing.Size(1020, 300)
        Me.RadPageView1.TabIndex = 0
        Me.RadPageView1.Text = "RadPageView1"
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'LineasRadPageViewPage
        '
        Me.LineasRadPageViewPage.Controls.Add(Me.FacturaRadGridView)
        Me.LineasRadPageViewPage.Controls.Add(Me.GPanel1)
        Me.LineasRadPageViewPage.Location = New System.Drawing.Point(10, 37)
        Me.LineasRadPageViewPage.Name = "LineasRadPageViewPage"
        Me.LineasRadPageViewPage.Size = New System.Drawing.Size(999, 252)
        Me.LineasRadPageViewPage.Text = "Líneas"
        '
        'FacturaRadGridView
        '
        Me.FacturaRadGridView.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.FacturaRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.FacturaRadGridView.EnableHotTracking = False
        Me.FacturaRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FacturaRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FacturaRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FacturaRadGridView.Location = New System.Drawing.Point(-3, 1)
        '
        'FacturaRadGridView.MasterTemplate
        '
        Me.FacturaRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.FacturaRadGridView.MasterTemplate.AllowColumnReorder = False
        nliGridViewDecimalColumn.EnableExpressionEditor = False
        nliGridViewDecimalColumn.FieldName = "nli"
        nliGridViewDecimalColumn.HeaderText = "nli"
        nliGridViewDecimalColumn.IsAutoGenerated = True
        nliGridViewDecimalColumn.IsVisible = False
        nliGridViewDecimalColumn.Name = "nli"
        nliGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        ejercicioGridViewDecimalColumn.DataType = GetType(Integer)
        ejercicioGridViewDecimalColumn.EnableExpressionEditor = False
        ejercicioGridViewDecimalColumn.FieldName = "ejercicio"
        ejercicioGridViewDecimalColumn.HeaderText = "ejercicio"
        ejercicioGridViewDecimalColumn.IsAutoGenerated = True
        ejercicioGridViewDecimalColumn.IsVisible = False
        ejercicioGridViewDecimalColumn.Name = "ejercicio"
        ejercicioGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        idcentroGridViewDecimalColumn.DataType = GetType(Integer)
        idcentroGridViewDecimalColumn.EnableExpressionEditor = False
        idcentroGridViewDecimalColumn.FieldName = "idcentro"
        idcentroGridViewDecimalColumn.HeaderText = "idcentro"
        idcentroGridViewDecimalColumn.IsAutoGenerated = True
        idcentroGridViewDecimalColumn.IsVisible = False
        idcentroGridViewDecimalColumn.Name = "idcentro"
        idcentroGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        serieGridViewTextBoxColumn.EnableExpressionEditor = False
        serieGridViewTextBoxColumn.FieldName = "serie"
        serieGridViewTextBoxColumn.HeaderText = "serie"
        serieGridViewTextBoxColumn.IsAutoGenerated = True
        serieGridViewTextBoxColumn.IsVisible = False
        serieGridViewTextBoxColumn.Name = "serie"
        GridViewDecimalColumn3.EnableExpressionEditor = False
        GridViewDecimalColumn3.FieldName = "numero"
        GridViewDecimalColumn3.HeaderText = "numero"
        GridViewDecimalColumn3.IsAutoGenerated = True
        GridViewDecimalColumn3.IsVisible = False
        GridViewDecimalColumn3.Name = "numero"
        GridViewDecimalColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        idarticuloGridViewTextBoxColumn.EnableExpressionEditor = False
        idarticuloGridViewTextBoxColumn.FieldName = "idarticulo"
        idarticuloGridViewTextBoxColumn.HeaderText = "Artículo"
        idarticuloGridViewTextBoxColumn.IsAutoGenerated = True
        idarticuloGridViewTextBoxColumn.Name = "idarticulo"
        idarticuloGridViewTextBoxColumn.ReadOnly = True
        idarticuloGridViewTextBoxColumn.Width = 90
        nserieGridViewTextBoxColumn.EnableExpressionEditor = False
        nserieGridViewTextBoxColumn.FieldName = "nserie"
        nserieGridViewTextBoxColumn.HeaderText = "Número Serie"
        nserieGridViewTextBoxColumn.IsAutoGenerated = True
        nserieGridViewTextBoxColumn.Name = "nserie"
        nserieGridViewTextBoxColumn.ReadOnly = True
        nserieGridViewTextBoxColumn.Width = 80
        descripcionGridViewTextBoxColumn.EnableExpressionEditor = False
        descripcionGridViewTextBoxColumn.FieldName = "descripcion"
        descripcionGridViewTextBoxColumn.HeaderText = "Descripción"
        descripcionGridViewTextBoxColumn.IsAutoGenerated = True
        descripcionGridViewTextBoxColumn.Name = "descripcion"
        descripcionGridViewTextBoxColumn.ReadOnly = True
        descripcionGridViewTextBoxColumn.Width = 480
        GridViewDecimalColumn6.DataType = GetType(Double)
        GridViewDecimalColumn6.EnableExpressionEditor = False
        GridViewDecimalColumn6.FieldName = "canservida"
        GridViewDecimalColumn6.FormatString = "{0:N2} "
        GridViewDecimalColumn6.HeaderText = "Cantidad"
        GridViewDecimalColumn6.IsAutoGenerated = True
        GridViewDecimalColumn6.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn6.Name = "canservida"
        GridViewDecimalColumn6.ReadOnly = True
        GridViewDecimalColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn6.Width = 70
        GridViewDecimalColumn7.EnableExpressionEditor = False
        GridViewDecimalColumn7.FieldName = "precio"
        GridViewDecimalColumn7.FormatString = "{0:C4} "
        GridViewDecimalColumn7.HeaderText = "Precio"
        GridViewDecimalColumn7.IsAutoGenerated = True
        GridViewDecimalColumn7.Name = "precio"
        GridViewDecimalColumn7.ReadOnly = True
        GridViewDecimalColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn7.Width = 80
        dtoGridViewDecimalColumn.DataType = GetType(Double)
        dtoGridViewDecimalColumn.EnableExpressionEditor = False
        dtoGridViewDecimalColumn.FieldName = "dto"
        dtoGridViewDecimalColumn.HeaderText = "Dto."
        dtoGridViewDecimalColumn.IsAutoGenerated = True
        dtoGridViewDecimalColumn.Name = "dto"
        dtoGridViewDecimalColumn.ReadOnly = True
        dtoGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        dtoGridViewDecimalColumn.Width = 40
        DesIvaGridViewTextBoxColumn.FieldName = "DesIva"
        DesIvaGridViewTextBoxColumn.HeaderText = "Iva"
        DesIvaGridViewTextBoxColumn.Name = "DesIva"
        DesIvaGridViewTextBoxColumn.ReadOnly = True
        DesIvaGridViewTextBoxColumn.Width = 60
        totalGridViewDecimalColumn.DataType = GetType(Double)
        totalGridViewDecimalColumn.EnableExpressionEditor = False
        totalGridViewDecimalColumn.FieldName = "Total"
        totalGridViewDecimalColumn.FormatString = "{0:C2} "
        totalGridViewDecimalColumn.HeaderText = "Total"
        totalGridViewDecimalColumn.IsAutoGenerated = True
        totalGridViewDecimalColumn.Name = "Total"
        totalGridViewDecimalColumn.ReadOnly = True
        totalGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        totalGridViewDecimalColumn.Width = 90
        pesoGridViewDecimalColumn.DataType = GetType(Double)
        pesoGridViewDecimalColumn.EnableExpressionEditor = False
        pesoGridViewDecimalColumn.FieldName = "peso"
        pesoGridViewDecimalColumn.HeaderText = "peso"
        pesoGridViewDecimalColumn.IsAutoGenerated = True
        pesoGridViewDecimalColumn.IsVisible = False
        pesoGridViewDecimalColumn.Name = "peso"
        pesoGridViewDecimalColumn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn5.DataType = GetType(Integer)
        GridViewDecimalColumn5.EnableExpressionEditor = False
        GridViewDecimalColumn5.FieldName = "cajas"
        GridViewDecimalColumn5.HeaderText = "cajas"
        GridViewDecimalColumn5.IsAutoGenerated = True
        GridViewDecimalColumn5.IsVisible = False
        GridViewDecimalColumn5.Name = "cajas"
        GridViewDecimalColumn5.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn4.DataType = GetType(Integer)
        GridViewDecimalColumn4.FieldName = "iva"
        GridViewDecimalColumn4.HeaderText = "iva"
        GridViewDecimalColumn4.IsVisible = False
        GridViewDecimalColumn4.Name = "iva"
        GridViewDecimalColumn4.ReadOnly = True
        GridViewDecimalColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn4.Width = 30
        controlnserieGridViewTextBoxColumn.DataType = GetType(Boolean)
        controlnserieGridViewTextBoxColumn.FieldName = "controlnserie"
        controlnserieGridViewTextBoxColumn.HeaderText = "controlnserie"
        controlnserieGridViewTextBoxColumn.IsVisible = False
        controlnserieGridViewTextBoxColumn.Name = "controlnserie"
        Me.FacturaRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {nliGridViewDecimalColumn, ejercicioGridViewDecimalColumn, idcentroGridViewDecimalColumn, serieGridViewTextBoxColumn, GridViewDecimalColumn3, idarticuloGridViewTextBoxColumn, nserieGridViewTextBoxColumn, descripcionGridViewTextBoxColumn, GridViewDecimalColumn6, GridViewDecimalColumn7, dtoGridViewDecimalColumn, DesIvaGridViewTextBoxColumn, totalGridViewDecimalColumn, pesoGridViewDecimalColumn, GridViewDecimalColumn5, GridViewDecimalColumn4, controlnserieGridViewTextBoxColumn})
        Me.FacturaRadGridView.MasterTemplate.DataSource = Me.Factura2BindingSource
        Me.FacturaRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.FacturaRadGridView.MasterTemplate.EnableGrouping = False
        Me.FacturaRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.FacturaRadGridView.Name = "FacturaRadGridView"
        Me.FacturaRadGridView.ReadOnly = True
        Me.FacturaRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FacturaRadGridView.ShowGroupPanel = False
        Me.FacturaRadGridView.Size = New System.Drawing.Size(1002, 193)
        Me.FacturaRadGridView.TabIndex = 0
        Me.FacturaRadGridView.Text = "RadGridView1"
        '
        'Factura2BindingSource
        '
        Me.Factura2BindingSource.DataMember = "factura2"
        Me.Factura2BindingSource.DataSource = Me.DSFactura2
        '
        'DSFactura2
        '
        Me.DSFactura2.DataSetName = "DSFactura2"
        Me.DSFactura2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GPanel1
        '
        Me.GPanel1.AutoScroll = True
        Me.GPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GPanel1.Border = False
        Me.GPanel1.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.GPanel1.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.GPanel1.Controls.Add(Me.Label4)
        Me.GPanel1.Controls.Add(Me.loteRadTextBox)
        Me.GPanel1.Controls.Add(Me.GComboboxNSerie)
        Me.GPanel1.Controls.Add(Me.Label2)
        Me.GPanel1.Controls.Add(Me.GBotonOk)
        Me.GPanel1.Controls.Add(Me.Label12)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoDto)
        Me.GPanel1.Controls.Add(Me.Label11)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoPrecio)
        Me.GPanel1.Controls.Add(Me.Label10)
        Me.GPanel1.Controls.Add(Me.GTextBoxNumericoCantidadServidad)
        Me.GPanel1.Controls.Add(Me.Label7)
        Me.GPanel1.Controls.Add(Me.IVARadComboBox)
        Me.GPanel1.Controls.Add(Me.Label6)
        Me.GPanel1.Controls.Add(Me.GComboboxAlmacen)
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
        Me.GPanel1.Location = New System.Drawing.Point(-1, 200)
        Me.GPanel1.Name = "GPanel1"
        Me.GPanel1.Rounded = True
        Me.GPanel1.Size = New System.Drawing.Size(1000, 53)
        Me.GPanel1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(490, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Lote"
        '
        'loteRadTextBox
        '
        Me.loteRadTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "idarticulo2", True))
        Me.loteRadTextBox.Location = New System.Drawing.Point(486, 25)
        Me.loteRadTextBox.Name = "loteRadTextBox"
        Me.loteRadTextBox.NullText = "Lote"
        Me.loteRadTextBox.Size = New System.Drawing.Size(82, 20)
        Me.loteRadTextBox.TabIndex = 3
        Me.loteRadTextBox.TabStop = False
        '
        'Factura2BindingSource1
        '
        Me.Factura2BindingSource1.DataMember = "factura2"
        Me.Factura2BindingSource1.DataSource = Me.DSFactura2Registro
        '
        'DSFactura2Registro
        '
        Me.DSFactura2Registro.DataSetName = "DSFactura2Registro"
        Me.DSFactura2Registro.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GComboboxNSerie
        '
        Me.GComboboxNSerie.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "nserie", True))
        Me.GComboboxNSerie.Location = New System.Drawing.Point(135, 25)
        Me.GComboboxNSerie.MaxLength = 30
        Me.GComboboxNSerie.Name = "GComboboxNSerie"
        Me.GComboboxNSerie.NullText = "Número de Serie"
        Me.GComboboxNSerie.Size = New System.Drawing.Size(72, 20)
        Me.GComboboxNSerie.TabIndex = 1
        Me.GComboboxNSerie.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(139, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Nº de Serie"
        '
        'GBotonOk
        '
        Me.GBotonOk.AutoSize = True
        Me.GBotonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOk.DisplayStyle = CType(2, Telerik.WinControls.DisplayStyle)
        Me.GBotonOk.Image = CType(resources.GetObject("GBotonOk.Image"), System.Drawing.Image)
        Me.GBotonOk.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOk.Location = New System.Drawing.Point(955, 16)
        Me.GBotonOk.Name = "GBotonOk"
        Me.GBotonOk.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOk.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(920, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Dto."
        '
        'GTextBoxNumericoDto
        '
        Me.GTextBoxNumericoDto.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "dto", True))
        Me.GTextBoxNumericoDto.Location = New System.Drawing.Point(914, 27)
        Me.GTextBoxNumericoDto.Name = "GTextBoxNumericoDto"
        Me.GTextBoxNumericoDto.NullText = "Dto."
        Me.GTextBoxNumericoDto.Size = New System.Drawing.Size(35, 20)
        Me.GTextBoxNumericoDto.TabIndex = 7
        Me.GTextBoxNumericoDto.TabStop = False
        Me.GTextBoxNumericoDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(870, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Precio"
        '
        'GTextBoxNumericoPrecio
        '
        Me.GTextBoxNumericoPrecio.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "precio", True))
        Me.GTextBoxNumericoPrecio.Location = New System.Drawing.Point(833, 27)
        Me.GTextBoxNumericoPrecio.Name = "GTextBoxNumericoPrecio"
        Me.GTextBoxNumericoPrecio.NullText = "Precio"
        Me.GTextBoxNumericoPrecio.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoPrecio.TabIndex = 6
        Me.GTextBoxNumericoPrecio.TabStop = False
        Me.GTextBoxNumericoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(763, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Cantidad"
        '
        'GTextBoxNumericoCantidadServidad
        '
        Me.GTextBoxNumericoCantidadServidad.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "canservida", True))
        Me.GTextBoxNumericoCantidadServidad.Location = New System.Drawing.Point(752, 27)
        Me.GTextBoxNumericoCantidadServidad.Name = "GTextBoxNumericoCantidadServidad"
        Me.GTextBoxNumericoCantidadServidad.NullText = "Cantidad"
        Me.GTextBoxNumericoCantidadServidad.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoCantidadServidad.TabIndex = 5
        Me.GTextBoxNumericoCantidadServidad.TabStop = False
        Me.GTextBoxNumericoCantidadServidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(674, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "I.V.A."
        '
        'IVARadComboBox
        '
        Me.IVARadComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Factura2BindingSource1, "iva", True))
        ' The rates come through IvaBindingSource (table Iva of DSIva): Mono's ComboBox does not resolve
        ' "Iva.descripcion" on the DataSet itself.
        Me.IVARadComboBox.DataSource = Me.IvaBindingSource
        Me.IVARadComboBox.DisplayMember = "descripcion"
        Me.IVARadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IVARadComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.IVARadComboBox.FormattingEnabled = True
        Me.IVARadComboBox.Location = New System.Drawing.Point(667, 25)
        Me.IVARadComboBox.Name = "IVARadComboBox"
        Me.IVARadComboBox.Size = New System.Drawing.Size(81, 21)
        Me.IVARadComboBox.TabIndex = 26
        Me.IVARadComboBox.ValueMember = "idiva"
        '
        'DSIva
        '
        Me.DSIva.DataSetName = "DSIva"
        Me.DSIva.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(574, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Almacen"
        '
        'GComboboxAlmacen
        '
        Me.GComboboxAlmacen.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Factura2BindingSource1, "idalmacen", True))
        ' The warehouses come through AlmacenBindingSource (table almacen of DSAlmacen), for the same
        ' reason as the VAT rates.
        Me.GComboboxAlmacen.DataSource = Me.AlmacenBindingSource
        Me.GComboboxAlmacen.DisplayMember = "descripcion"
        Me.GComboboxAlmacen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GComboboxAlmacen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GComboboxAlmacen.FormattingEnabled = True
        Me.GComboboxAlmacen.Location = New System.Drawing.Point(572, 25)
        Me.GComboboxAlmacen.Name = "GComboboxAlmacen"
        Me.GComboboxAlmacen.Size = New System.Drawing.Size(89, 21)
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
        Me.Label3.Location = New System.Drawing.Point(317, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Descripción"
        '
        'GTexboxDescripcion
        '
        Me.GTexboxDescripcion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "descripcion", True))
        Me.GTexboxDescripcion.Location = New System.Drawing.Point(214, 25)
        Me.GTexboxDescripcion.Name = "GTexboxDescripcion"
        Me.GTexboxDescripcion.NullText = "Descripción"
        Me.GTexboxDescripcion.Size = New System.Drawing.Size(267, 20)
        Me.GTexboxDescripcion.TabIndex = 2
        Me.GTexboxDescripcion.TabStop = False
        '
        'GTexboxArticulo
        '
        Me.GTexboxArticulo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Factura2BindingSource1, "idarticulo", True))
        Me.GTexboxArticulo.Location = New System.Drawing.Point(45, 25)
        Me.GTexboxArticulo.MaxLength = 50
        Me.GTexboxArticulo.Name = "GTexboxArticulo"
        Me.GTexboxArticulo.NullText = "Artículo"
        Me.GTexboxArticulo.Size = New System.Drawing.Size(83, 20)
        Me.GTexboxArticulo.TabIndex = 0
        Me.GTexboxArticulo.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Artículo"
        '
        'GBotonArticulo
        '
        Me.GBotonArticulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonArticulo.DisplayStyle = CType(2, Telerik.WinControls.DisplayStyle)
        Me.GBotonArticulo.Image = CType(resources.GetObject("GBotonArticulo.Image"), System.Drawing.Image)
        Me.GBotonArticulo.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonArticulo.Location = New System.Drawing.Point(3, 21)
        Me.GBotonArticulo.Name = "GBotonArticulo"
        Me.GBotonArticulo.Size = New System.Drawing.Size(36, 24)
        Me.GBotonArticulo.TabIndex = 0
        '
        'ArticuloCodigoDataGridView
        '
        Me.ArticuloCodigoDataGridView.AllowUserToAddRows = False
        Me.ArticuloCodigoDataGridView.AllowUserToDeleteRows = False
        Me.ArticuloCodigoDataGridView.AutoGenerateColumns = False
        Me.ArticuloCodigoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticuloCodigoDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewCheckBoxColumn11, Me.DataGridViewCheckBoxColumn12, Me.DataGridViewCheckBoxColumn13, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewCheckBoxColumn14, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewCheckBoxColumn15, Me.DataGridViewCheckBoxColumn16, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewCheckBoxColumn17, Me.DataGridViewCheckBoxColumn18, Me.DataGridViewCheckBoxColumn19, Me.DataGridViewTextBoxColumn65, Me.DataGridViewCheckBoxColumn20, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewCheckBoxColumn21, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.DataGridViewCheckBoxColumn22, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79, Me.DataGridViewTextBoxColumn80, Me.DataGridViewTextBoxColumn81, Me.DataGridViewTextBoxColumn82, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn83, Me.DataGridViewTextBoxColumn84, Me.DataGridViewTextBoxColumn85, Me.DataGridViewTextBoxColumn86, Me.DataGridViewTextBoxColumn87, Me.DataGridViewTextBoxColumn88, Me.DataGridViewTextBoxColumn89, Me.DataGridViewTextBoxColumn90, Me.DataGridViewTextBoxColumn91, Me.DataGridViewTextBoxColumn92, Me.DataGridViewTextBoxColumn93, Me.DataGridViewTextBoxColumn94, Me.DataGridViewCheckBoxColumn23, Me.DataGridViewTextBoxColumn95, Me.DataGridViewTextBoxColumn96, Me.DataGridViewTextBoxColumn97, Me.DataGridViewTextBoxColumn98, Me.DataGridViewTextBoxColumn99, Me.DataGridViewTextBoxColumn100, Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104})
        Me.ArticuloCodigoDataGridView.DataSource = Me.ArticuloBindingSource
        Me.ArticuloCodigoDataGridView.Location = New System.Drawing.Point(330, 101)
        Me.ArticuloCodigoDataGridView.Name = "ArticuloCodigoDataGridView"
        Me.ArticuloCodigoDataGridView.ReadOnly = True
        Me.ArticuloCodigoDataGridView.Size = New System.Drawing.Size(300, 75)
        Me.ArticuloCodigoDataGridView.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn2.HeaderText = "descripcion"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "detalle"
        Me.DataGridViewTextBoxColumn3.HeaderText = "detalle"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "codbarras"
        Me.DataGridViewTextBoxColumn4.HeaderText = "codbarras"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "codbarrasprov"
        Me.DataGridViewTextBoxColumn5.HeaderText = "codbarrasprov"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ctaventas"
        Me.DataGridViewTextBoxColumn6.HeaderText = "ctaventas"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ctacompras"
        Me.DataGridViewTextBoxColumn7.HeaderText = "ctacompras"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "idfamilia"
        Me.DataGridViewTextBoxColumn8.HeaderText = "idfamilia"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "idmarca"
        Me.DataGridViewTextBoxColumn9.HeaderText = "idmarca"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "idmodelo"
        Me.DataGridViewTextBoxColumn10.HeaderText = "idmodelo"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "idcolor"
        Me.DataGridViewTextBoxColumn11.HeaderText = "idcolor"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "idacabado"
        Me.DataGridViewTextBoxColumn12.HeaderText = "idacabado"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tiposervicio"
        Me.DataGridViewTextBoxColumn13.HeaderText = "tiposervicio"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "idmateria"
        Me.DataGridViewTextBoxColumn14.HeaderText = "idmateria"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "falta"
        Me.DataGridViewTextBoxColumn15.HeaderText = "falta"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "fbaja"
        Me.DataGridViewTextBoxColumn16.HeaderText = "fbaja"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "fedicion"
        Me.DataGridViewTextBoxColumn17.HeaderText = "fedicion"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "ivasn"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "ivasn"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "localizacion"
        Me.DataGridViewTextBoxColumn18.HeaderText = "localizacion"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "unimedida"
        Me.DataGridViewTextBoxColumn19.HeaderText = "unimedida"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "peso"
        Me.DataGridViewTextBoxColumn20.HeaderText = "peso"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "pesocaja"
        Me.DataGridViewTextBoxColumn21.HeaderText = "pesocaja"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "unicaja"
        Me.DataGridViewTextBoxColumn22.HeaderText = "unicaja"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "aranceles"
        Me.DataGridViewTextBoxColumn23.HeaderText = "aranceles"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "fcaducidad"
        Me.DataGridViewTextBoxColumn24.HeaderText = "fcaducidad"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "volumen"
        Me.DataGridViewTextBoxColumn25.HeaderText = "volumen"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "alto"
        Me.DataGridViewTextBoxColumn26.HeaderText = "alto"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "ancho"
        Me.DataGridViewTextBoxColumn27.HeaderText = "ancho"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "largo"
        Me.DataGridViewTextBoxColumn28.HeaderText = "largo"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "tara"
        Me.DataGridViewTextBoxColumn29.HeaderText = "tara"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "stockini"
        Me.DataGridViewTextBoxColumn30.HeaderText = "stockini"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "stockmini"
        Me.DataGridViewTextBoxColumn31.HeaderText = "stockmini"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "stockmax"
        Me.DataGridViewTextBoxColumn32.HeaderText = "stockmax"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "pendienterecibir"
        Me.DataGridViewTextBoxColumn33.HeaderText = "pendienterecibir"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "pendienteservir"
        Me.DataGridViewTextBoxColumn34.HeaderText = "pendienteservir"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "iva"
        Me.DataGridViewTextBoxColumn35.HeaderText = "iva"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "servicio"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "servicio"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.DataPropertyName = "usointerno"
        Me.DataGridViewCheckBoxColumn3.HeaderText = "usointerno"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.DataPropertyName = "compuesto"
        Me.DataGridViewCheckBoxColumn4.HeaderText = "compuesto"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.DataPropertyName = "deteriorado"
        Me.DataGridViewCheckBoxColumn5.HeaderText = "deteriorado"
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn6
        '
        Me.DataGridViewCheckBoxColumn6.DataPropertyName = "robado"
        Me.DataGridViewCheckBoxColumn6.HeaderText = "robado"
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        Me.DataGridViewCheckBoxColumn6.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.DataPropertyName = "perdido"
        Me.DataGridViewCheckBoxColumn7.HeaderText = "perdido"
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn7.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.DataPropertyName = "obsoleto"
        Me.DataGridViewCheckBoxColumn8.HeaderText = "obsoleto"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.DataPropertyName = "inventaria"
        Me.DataGridViewCheckBoxColumn9.HeaderText = "inventaria"
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.DataPropertyName = "novedad"
        Me.DataGridViewCheckBoxColumn10.HeaderText = "novedad"
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn11
        '
        Me.DataGridViewCheckBoxColumn11.DataPropertyName = "controlexistencias"
        Me.DataGridViewCheckBoxColumn11.HeaderText = "controlexistencias"
        Me.DataGridViewCheckBoxColumn11.Name = "DataGridViewCheckBoxColumn11"
        Me.DataGridViewCheckBoxColumn11.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn12
        '
        Me.DataGridViewCheckBoxColumn12.DataPropertyName = "listar"
        Me.DataGridViewCheckBoxColumn12.HeaderText = "listar"
        Me.DataGridViewCheckBoxColumn12.Name = "DataGridViewCheckBoxColumn12"
        Me.DataGridViewCheckBoxColumn12.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn13
        '
        Me.DataGridViewCheckBoxColumn13.DataPropertyName = "web"
        Me.DataGridViewCheckBoxColumn13.HeaderText = "web"
        Me.DataGridViewCheckBoxColumn13.Name = "DataGridViewCheckBoxColumn13"
        Me.DataGridViewCheckBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "formaventa"
        Me.DataGridViewTextBoxColumn36.HeaderText = "formaventa"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "precauciones"
        Me.DataGridViewTextBoxColumn37.HeaderText = "precauciones"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "descripcionoferta"
        Me.DataGridViewTextBoxColumn38.HeaderText = "descripcionoferta"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "tipoenvase"
        Me.DataGridViewTextBoxColumn39.HeaderText = "tipoenvase"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "refprov"
        Me.DataGridViewTextBoxColumn40.HeaderText = "refprov"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "idautor"
        Me.DataGridViewTextBoxColumn41.HeaderText = "idautor"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "ideditorial"
        Me.DataGridViewTextBoxColumn42.HeaderText = "ideditorial"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.ReadOnly = True
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "idcoleccion"
        Me.DataGridViewTextBoxColumn43.HeaderText = "idcoleccion"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.ReadOnly = True
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "unidadvolumen"
        Me.DataGridViewTextBoxColumn44.HeaderText = "unidadvolumen"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn45.HeaderText = "observaciones"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.ReadOnly = True
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.DataPropertyName = "pvp1"
        Me.DataGridViewTextBoxColumn46.HeaderText = "pvp1"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.ReadOnly = True
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.DataPropertyName = "pvp2"
        Me.DataGridViewTextBoxColumn47.HeaderText = "pvp2"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.ReadOnly = True
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.DataPropertyName = "pvp3"
        Me.DataGridViewTextBoxColumn48.HeaderText = "pvp3"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.ReadOnly = True
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.DataPropertyName = "pvp4"
        Me.DataGridViewTextBoxColumn49.HeaderText = "pvp4"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.ReadOnly = True
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.DataPropertyName = "pvptpv"
        Me.DataGridViewTextBoxColumn50.HeaderText = "pvptpv"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.ReadOnly = True
        '
        'DataGridViewTextBoxColumn51
        '
        Me.DataGridViewTextBoxColumn51.DataPropertyName = "dto1"
        Me.DataGridViewTextBoxColumn51.HeaderText = "dto1"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.DataPropertyName = "dto2"
        Me.DataGridViewTextBoxColumn52.HeaderText = "dto2"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.ReadOnly = True
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.DataPropertyName = "dto3"
        Me.DataGridViewTextBoxColumn53.HeaderText = "dto3"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.ReadOnly = True
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.DataPropertyName = "dto4"
        Me.DataGridViewTextBoxColumn54.HeaderText = "dto4"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.ReadOnly = True
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.DataPropertyName = "dtotpv"
        Me.DataGridViewTextBoxColumn55.HeaderText = "dtotpv"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.ReadOnly = True
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.DataPropertyName = "ean"
        Me.DataGridViewTextBoxColumn56.HeaderText = "ean"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.DataPropertyName = "idproveedor"
        Me.DataGridViewTextBoxColumn57.HeaderText = "idproveedor"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        '
        'DataGridViewTextBoxColumn58
        '
        Me.DataGridViewTextBoxColumn58.DataPropertyName = "cantultima"
        Me.DataGridViewTextBoxColumn58.HeaderText = "cantultima"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        '
        'DataGridViewTextBoxColumn59
        '
        Me.DataGridViewTextBoxColumn59.DataPropertyName = "existencias"
        Me.DataGridViewTextBoxColumn59.HeaderText = "existencias"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn14
        '
        Me.DataGridViewCheckBoxColumn14.DataPropertyName = "activarpeyme"
        Me.DataGridViewCheckBoxColumn14.HeaderText = "activarpeyme"
        Me.DataGridViewCheckBoxColumn14.Name = "DataGridViewCheckBoxColumn14"
        Me.DataGridViewCheckBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn60
        '
        Me.DataGridViewTextBoxColumn60.DataPropertyName = "lote"
        Me.DataGridViewTextBoxColumn60.HeaderText = "lote"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.DataPropertyName = "unidadlote"
        Me.DataGridViewTextBoxColumn61.HeaderText = "unidadlote"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn15
        '
        Me.DataGridViewCheckBoxColumn15.DataPropertyName = "controlnserie"
        Me.DataGridViewCheckBoxColumn15.HeaderText = "controlnserie"
        Me.DataGridViewCheckBoxColumn15.Name = "DataGridViewCheckBoxColumn15"
        Me.DataGridViewCheckBoxColumn15.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn16
        '
        Me.DataGridViewCheckBoxColumn16.DataPropertyName = "controllote"
        Me.DataGridViewCheckBoxColumn16.HeaderText = "controllote"
        Me.DataGridViewCheckBoxColumn16.Name = "DataGridViewCheckBoxColumn16"
        Me.DataGridViewCheckBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.DataPropertyName = "diaslote"
        Me.DataGridViewTextBoxColumn62.HeaderText = "diaslote"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.ReadOnly = True
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.DataPropertyName = "garantia"
        Me.DataGridViewTextBoxColumn63.HeaderText = "garantia"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.ReadOnly = True
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.DataPropertyName = "fenvase"
        Me.DataGridViewTextBoxColumn64.HeaderText = "fenvase"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn17
        '
        Me.DataGridViewCheckBoxColumn17.DataPropertyName = "preciotalla"
        Me.DataGridViewCheckBoxColumn17.HeaderText = "preciotalla"
        Me.DataGridViewCheckBoxColumn17.Name = "DataGridViewCheckBoxColumn17"
        Me.DataGridViewCheckBoxColumn17.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn18
        '
        Me.DataGridViewCheckBoxColumn18.DataPropertyName = "preciocolor"
        Me.DataGridViewCheckBoxColumn18.HeaderText = "preciocolor"
        Me.DataGridViewCheckBoxColumn18.Name = "DataGridViewCheckBoxColumn18"
        Me.DataGridViewCheckBoxColumn18.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn19
        '
        Me.DataGridViewCheckBoxColumn19.DataPropertyName = "soloweb"
        Me.DataGridViewCheckBoxColumn19.HeaderText = "soloweb"
        Me.DataGridViewCheckBoxColumn19.Name = "DataGridViewCheckBoxColumn19"
        Me.DataGridViewCheckBoxColumn19.ReadOnly = True
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.DataPropertyName = "www"
        Me.DataGridViewTextBoxColumn65.HeaderText = "www"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn20
        '
        Me.DataGridViewCheckBoxColumn20.DataPropertyName = "ofertasn"
        Me.DataGridViewCheckBoxColumn20.HeaderText = "ofertasn"
        Me.DataGridViewCheckBoxColumn20.Name = "DataGridViewCheckBoxColumn20"
        Me.DataGridViewCheckBoxColumn20.ReadOnly = True
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.DataPropertyName = "pvpoferta"
        Me.DataGridViewTextBoxColumn66.HeaderText = "pvpoferta"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.ReadOnly = True
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.DataPropertyName = "finioferta"
        Me.DataGridViewTextBoxColumn67.HeaderText = "finioferta"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.ReadOnly = True
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.DataPropertyName = "ffinoferta"
        Me.DataGridViewTextBoxColumn68.HeaderText = "ffinoferta"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.ReadOnly = True
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.DataPropertyName = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn69.HeaderText = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        Me.DataGridViewTextBoxColumn69.ReadOnly = True
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.DataPropertyName = "idseccion"
        Me.DataGridViewTextBoxColumn70.HeaderText = "idseccion"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn21
        '
        Me.DataGridViewCheckBoxColumn21.DataPropertyName = "consultar"
        Me.DataGridViewCheckBoxColumn21.HeaderText = "consultar"
        Me.DataGridViewCheckBoxColumn21.Name = "DataGridViewCheckBoxColumn21"
        Me.DataGridViewCheckBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.DataPropertyName = "factumes"
        Me.DataGridViewTextBoxColumn71.HeaderText = "factumes"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.ReadOnly = True
        '
        'DataGridViewTextBoxColumn72
        '
        Me.DataGridViewTextBoxColumn72.DataPropertyName = "desdemes"
        Me.DataGridViewTextBoxColumn72.HeaderText = "desdemes"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.ReadOnly = True
        '
        'DataGridViewTextBoxColumn73
        '
        Me.DataGridViewTextBoxColumn73.DataPropertyName = "tasapverde"
        Me.DataGridViewTextBoxColumn73.HeaderText = "tasapverde"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.ReadOnly = True
        '
        'DataGridViewTextBoxColumn74
        '
        Me.DataGridViewTextBoxColumn74.DataPropertyName = "margencomercial1"
        Me.DataGridViewTextBoxColumn74.HeaderText = "margencomercial1"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.DataPropertyName = "portes"
        Me.DataGridViewTextBoxColumn75.HeaderText = "portes"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.ReadOnly = True
        '
        'DataGridViewTextBoxColumn76
        '
        Me.DataGridViewTextBoxColumn76.DataPropertyName = "imagen"
        Me.DataGridViewTextBoxColumn76.HeaderText = "imagen"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.ReadOnly = True
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.DataPropertyName = "webconsulta"
        Me.DataGridViewTextBoxColumn77.HeaderText = "webconsulta"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn22
        '
        Me.DataGridViewCheckBoxColumn22.DataPropertyName = "articulokit"
        Me.DataGridViewCheckBoxColumn22.HeaderText = "articulokit"
        Me.DataGridViewCheckBoxColumn22.Name = "DataGridViewCheckBoxColumn22"
        Me.DataGridViewCheckBoxColumn22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.DataPropertyName = "fultcompra"
        Me.DataGridViewTextBoxColumn78.HeaderText = "fultcompra"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.ReadOnly = True
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.DataPropertyName = "ultcantcompra"
        Me.DataGridViewTextBoxColumn79.HeaderText = "ultcantcompra"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.ReadOnly = True
        '
        'DataGridViewTextBoxColumn80
        '
        Me.DataGridViewTextBoxColumn80.DataPropertyName = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn80.HeaderText = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        Me.DataGridViewTextBoxColumn80.ReadOnly = True
        '
        'DataGridViewTextBoxColumn81
        '
        Me.DataGridViewTextBoxColumn81.DataPropertyName = "fultfactura"
        Me.DataGridViewTextBoxColumn81.HeaderText = "fultfactura"
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        Me.DataGridViewTextBoxColumn81.ReadOnly = True
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "coste"
        Me.DataGridViewTextBoxColumn82.HeaderText = "coste"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.ReadOnly = True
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
        Me.DataGridViewTextBoxColumn83.ReadOnly = True
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.DataPropertyName = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn84.HeaderText = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.ReadOnly = True
        '
        'DataGridViewTextBoxColumn85
        '
        Me.DataGridViewTextBoxColumn85.DataPropertyName = "idusuario"
        Me.DataGridViewTextBoxColumn85.HeaderText = "idusuario"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        Me.DataGridViewTextBoxColumn85.ReadOnly = True
        '
        'DataGridViewTextBoxColumn86
        '
        Me.DataGridViewTextBoxColumn86.DataPropertyName = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn86.HeaderText = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        Me.DataGridViewTextBoxColumn86.ReadOnly = True
        '
        'DataGridViewTextBoxColumn87
        '
        Me.DataGridViewTextBoxColumn87.DataPropertyName = "margencomercial2"
        Me.DataGridViewTextBoxColumn87.HeaderText = "margencomercial2"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        Me.DataGridViewTextBoxColumn87.ReadOnly = True
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.DataPropertyName = "margencomercial3"
        Me.DataGridViewTextBoxColumn88.HeaderText = "margencomercial3"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        Me.DataGridViewTextBoxColumn88.ReadOnly = True
        '
        'DataGridViewTextBoxColumn89
        '
        Me.DataGridViewTextBoxColumn89.DataPropertyName = "margencomercial4"
        Me.DataGridViewTextBoxColumn89.HeaderText = "margencomercial4"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        Me.DataGridViewTextBoxColumn89.ReadOnly = True
        '
        'DataGridViewTextBoxColumn90
        '
        Me.DataGridViewTextBoxColumn90.DataPropertyName = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn90.HeaderText = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        Me.DataGridViewTextBoxColumn90.ReadOnly = True
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.DataPropertyName = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn91.HeaderText = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        Me.DataGridViewTextBoxColumn91.ReadOnly = True
        '
        'DataGridViewTextBoxColumn92
        '
        Me.DataGridViewTextBoxColumn92.DataPropertyName = "isbn"
        Me.DataGridViewTextBoxColumn92.HeaderText = "isbn"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        Me.DataGridViewTextBoxColumn92.ReadOnly = True
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.DataPropertyName = "idplaca"
        Me.DataGridViewTextBoxColumn93.HeaderText = "idplaca"
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        Me.DataGridViewTextBoxColumn93.ReadOnly = True
        '
        'DataGridViewTextBoxColumn94
        '
        Me.DataGridViewTextBoxColumn94.DataPropertyName = "unidadesplaca"
        Me.DataGridViewTextBoxColumn94.HeaderText = "unidadesplaca"
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        Me.DataGridViewTextBoxColumn94.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn23
        '
        Me.DataGridViewCheckBoxColumn23.DataPropertyName = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn23.HeaderText = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn23.Name = "DataGridViewCheckBoxColumn23"
        Me.DataGridViewCheckBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.DataPropertyName = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn95.HeaderText = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        Me.DataGridViewTextBoxColumn95.ReadOnly = True
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.DataPropertyName = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn96.HeaderText = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        Me.DataGridViewTextBoxColumn96.ReadOnly = True
        '
        'DataGridViewTextBoxColumn97
        '
        Me.DataGridViewTextBoxColumn97.DataPropertyName = "idacrilico"
        Me.DataGridViewTextBoxColumn97.HeaderText = "idacrilico"
        Me.DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        Me.DataGridViewTextBoxColumn97.ReadOnly = True
        '
        'DataGridViewTextBoxColumn98
        '
        Me.DataGridViewTextBoxColumn98.DataPropertyName = "idserigrafia"
        Me.DataGridViewTextBoxColumn98.HeaderText = "idserigrafia"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        Me.DataGridViewTextBoxColumn98.ReadOnly = True
        '
        'DataGridViewTextBoxColumn99
        '
        Me.DataGridViewTextBoxColumn99.DataPropertyName = "unidadentra"
        Me.DataGridViewTextBoxColumn99.HeaderText = "unidadentra"
        Me.DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        Me.DataGridViewTextBoxColumn99.ReadOnly = True
        '
        'DataGridViewTextBoxColumn100
        '
        Me.DataGridViewTextBoxColumn100.DataPropertyName = "unidadsale"
        Me.DataGridViewTextBoxColumn100.HeaderText = "unidadsale"
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        Me.DataGridViewTextBoxColumn100.ReadOnly = True
        '
        'DataGridViewTextBoxColumn101
        '
        Me.DataGridViewTextBoxColumn101.DataPropertyName = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn101.HeaderText = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        Me.DataGridViewTextBoxColumn101.ReadOnly = True
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.DataPropertyName = "equivalenciasale"
        Me.DataGridViewTextBoxColumn102.HeaderText = "equivalenciasale"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        Me.DataGridViewTextBoxColumn102.ReadOnly = True
        '
        'DataGridViewTextBoxColumn103
        '
        Me.DataGridViewTextBoxColumn103.DataPropertyName = "bloquede"
        Me.DataGridViewTextBoxColumn103.HeaderText = "bloquede"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        Me.DataGridViewTextBoxColumn103.ReadOnly = True
        '
        'DataGridViewTextBoxColumn104
        '
        Me.DataGridViewTextBoxColumn104.DataPropertyName = "preciosalida"
        Me.DataGridViewTextBoxColumn104.HeaderText = "preciosalida"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.ReadOnly = True
        '
        'ArticuloBindingSource
        '
        Me.ArticuloBindingSource.DataMember = "articulo"
        Me.ArticuloBindingSource.DataSource = Me.DSArticuloCodigo
        '
        'DSArticuloCodigo
        '
        Me.DSArticuloCodigo.DataSetName = "DSArticuloCodigo"
        Me.DSArticuloCodigo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BorrarRadButton
        '
        Me.BorrarRadButton.AutoSize = True
        Me.BorrarRadButton.Image = CType(resources.GetObject("BorrarRadButton.Image"), System.Drawing.Image)
        Me.BorrarRadButton.Location = New System.Drawing.Point(410, 7)
        Me.BorrarRadButton.Name = "BorrarRadButton"
        Me.BorrarRadButton.Size = New System.Drawing.Size(91, 18)
        Me.BorrarRadButton.TabIndex = 2
        Me.BorrarRadButton.Text = "       Borrar Linea "
        Me.BorrarRadButton.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'ArticuloEANDataGridView
        '
        Me.ArticuloEANDataGridView.AllowUserToAddRows = False
        Me.ArticuloEANDataGridView.AllowUserToDeleteRows = False
        Me.ArticuloEANDataGridView.AutoGenerateColumns = False
        Me.ArticuloEANDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ArticuloEANDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107, Me.DataGridViewTextBoxColumn108, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110, Me.DataGridViewTextBoxColumn111, Me.DataGridViewTextBoxColumn112, Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.DataGridViewTextBoxColumn120, Me.DataGridViewTextBoxColumn121, Me.DataGridViewCheckBoxColumn24, Me.DataGridViewTextBoxColumn122, Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn124, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewTextBoxColumn133, Me.DataGridViewTextBoxColumn134, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn136, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.DataGridViewTextBoxColumn139, Me.DataGridViewCheckBoxColumn25, Me.DataGridViewCheckBoxColumn26, Me.DataGridViewCheckBoxColumn27, Me.DataGridViewCheckBoxColumn28, Me.DataGridViewCheckBoxColumn29, Me.DataGridViewCheckBoxColumn30, Me.DataGridViewCheckBoxColumn31, Me.DataGridViewCheckBoxColumn32, Me.DataGridViewCheckBoxColumn33, Me.DataGridViewCheckBoxColumn34, Me.DataGridViewCheckBoxColumn35, Me.DataGridViewCheckBoxColumn36, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewTextBoxColumn149, Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.DataGridViewTextBoxColumn153, Me.DataGridViewTextBoxColumn154, Me.DataGridViewTextBoxColumn155, Me.DataGridViewTextBoxColumn156, Me.DataGridViewTextBoxColumn157, Me.DataGridViewTextBoxColumn158, Me.DataGridViewTextBoxColumn159, Me.DataGridViewTextBoxColumn160, Me.DataGridViewTextBoxColumn161, Me.DataGridViewTextBoxColumn162, Me.DataGridViewTextBoxColumn163, Me.DataGridViewCheckBoxColumn37, Me.DataGridViewTextBoxColumn164, Me.DataGridViewTextBoxColumn165, Me.DataGridViewCheckBoxColumn38, Me.DataGridViewCheckBoxColumn39, Me.DataGridViewTextBoxColumn166, Me.DataGridViewTextBoxColumn167, Me.DataGridViewTextBoxColumn168, Me.DataGridViewCheckBoxColumn40, Me.DataGridViewCheckBoxColumn41, Me.DataGridViewCheckBoxColumn42, Me.DataGridViewTextBoxColumn169, Me.DataGridViewCheckBoxColumn43, Me.DataGridViewTextBoxColumn170, Me.DataGridViewTextBoxColumn171, Me.DataGridViewTextBoxColumn172, Me.DataGridViewTextBoxColumn173, Me.DataGridViewTextBoxColumn174, Me.DataGridViewCheckBoxColumn44, Me.DataGridViewTextBoxColumn175, Me.DataGridViewTextBoxColumn176, Me.DataGridViewTextBoxColumn177, Me.DataGridViewTextBoxColumn178, Me.DataGridViewTextBoxColumn179, Me.DataGridViewTextBoxColumn180, Me.DataGridViewTextBoxColumn181, Me.DataGridViewCheckBoxColumn45, Me.DataGridViewTextBoxColumn182, Me.DataGridViewTextBoxColumn183, Me.DataGridViewTextBoxColumn184, Me.DataGridViewTextBoxColumn185, Me.DataGridViewTextBoxColumn186, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn187, Me.DataGridViewTextBoxColumn188, Me.DataGridViewTextBoxColumn189, Me.DataGridViewTextBoxColumn190, Me.DataGridViewTextBoxColumn191, Me.DataGridViewTextBoxColumn192, Me.DataGridViewTextBoxColumn193, Me.DataGridViewTextBoxColumn194, Me.DataGridViewTextBoxColumn195, Me.DataGridViewTextBoxColumn196, Me.DataGridViewTextBoxColumn197, Me.DataGridViewTextBoxColumn198, Me.DataGridViewCheckBoxColumn46, Me.DataGridViewTextBoxColumn199, Me.DataGridViewTextBoxColumn200, Me.DataGridViewTextBoxColumn201, Me.DataGridViewTextBoxColumn202, Me.DataGridViewTextBoxColumn203, Me.DataGridViewTextBoxColumn204, Me.DataGridViewTextBoxColumn205, Me.DataGridViewTextBoxColumn206, Me.DataGridViewTextBoxColumn207, Me.DataGridViewTextBoxColumn208})
        Me.ArticuloEANDataGridView.DataSource = Me.ArticuloBindingSource1
        Me.ArticuloEANDataGridView.Location = New System.Drawing.Point(306, 70)
        Me.ArticuloEANDataGridView.Name = "ArticuloEANDataGridView"
        Me.ArticuloEANDataGridView.ReadOnly = True
        Me.ArticuloEANDataGridView.Size = New System.Drawing.Size(220, 111)
        Me.ArticuloEANDataGridView.TabIndex = 0
        '
        'DataGridViewTextBoxColumn105
        '
        Me.DataGridViewTextBoxColumn105.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn105.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        Me.DataGridViewTextBoxColumn105.ReadOnly = True
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn106.HeaderText = "descripcion"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        Me.DataGridViewTextBoxColumn106.ReadOnly = True
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.DataPropertyName = "detalle"
        Me.DataGridViewTextBoxColumn107.HeaderText = "detalle"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.DataGridViewTextBoxColumn107.ReadOnly = True
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.DataPropertyName = "codbarras"
        Me.DataGridViewTextBoxColumn108.HeaderText = "codbarras"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        Me.DataGridViewTextBoxColumn108.ReadOnly = True
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.DataPropertyName = "codbarrasprov"
        Me.DataGridViewTextBoxColumn109.HeaderText = "codbarrasprov"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.ReadOnly = True
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.DataPropertyName = "ctaventas"
        Me.DataGridViewTextBoxColumn110.HeaderText = "ctaventas"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.ReadOnly = True
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.DataPropertyName = "ctacompras"
        Me.DataGridViewTextBoxColumn111.HeaderText = "ctacompras"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.ReadOnly = True
        '
        'DataGridViewTextBoxColumn112
        '
        Me.DataGridViewTextBoxColumn112.DataPropertyName = "idfamilia"
        Me.DataGridViewTextBoxColumn112.HeaderText = "idfamilia"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.ReadOnly = True
        '
        'DataGridViewTextBoxColumn113
        '
        Me.DataGridViewTextBoxColumn113.DataPropertyName = "idmarca"
        Me.DataGridViewTextBoxColumn113.HeaderText = "idmarca"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.ReadOnly = True
        '
        'DataGridViewTextBoxColumn114
        '
        Me.DataGridViewTextBoxColumn114.DataPropertyName = "idmodelo"
        Me.DataGridViewTextBoxColumn114.HeaderText = "idmodelo"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.ReadOnly = True
        '
        'DataGridViewTextBoxColumn115
        '
        Me.DataGridViewTextBoxColumn115.DataPropertyName = "idcolor"
        Me.DataGridViewTextBoxColumn115.HeaderText = "idcolor"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.ReadOnly = True
        '
        'DataGridViewTextBoxColumn116
        '
        Me.DataGridViewTextBoxColumn116.DataPropertyName = "idacabado"
        Me.DataGridViewTextBoxColumn116.HeaderText = "idacabado"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.DataPropertyName = "tiposervicio"
        Me.DataGridViewTextBoxColumn117.HeaderText = "tiposervicio"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.ReadOnly = True
        '
        'DataGridViewTextBoxColumn118
        '
        Me.DataGridViewTextBoxColumn118.DataPropertyName = "idmateria"
        Me.DataGridViewTextBoxColumn118.HeaderText = "idmateria"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.ReadOnly = True
        '
        'DataGridViewTextBoxColumn119
        '
        Me.DataGridViewTextBoxColumn119.DataPropertyName = "falta"
        Me.DataGridViewTextBoxColumn119.HeaderText = "falta"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.ReadOnly = True
        '
        'DataGridViewTextBoxColumn120
        '
        Me.DataGridViewTextBoxColumn120.DataPropertyName = "fbaja"
        Me.DataGridViewTextBoxColumn120.HeaderText = "fbaja"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.ReadOnly = True
        '
        'DataGridViewTextBoxColumn121
        '
        Me.DataGridViewTextBoxColumn121.DataPropertyName = "fedicion"
        Me.DataGridViewTextBoxColumn121.HeaderText = "fedicion"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn24
        '
        Me.DataGridViewCheckBoxColumn24.DataPropertyName = "ivasn"
        Me.DataGridViewCheckBoxColumn24.HeaderText = "ivasn"
        Me.DataGridViewCheckBoxColumn24.Name = "DataGridViewCheckBoxColumn24"
        Me.DataGridViewCheckBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.DataPropertyName = "localizacion"
        Me.DataGridViewTextBoxColumn122.HeaderText = "localizacion"
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        Me.DataGridViewTextBoxColumn122.ReadOnly = True
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.DataPropertyName = "unimedida"
        Me.DataGridViewTextBoxColumn123.HeaderText = "unimedida"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.ReadOnly = True
        '
        'DataGridViewTextBoxColumn124
        '
        Me.DataGridViewTextBoxColumn124.DataPropertyName = "peso"
        Me.DataGridViewTextBoxColumn124.HeaderText = "peso"
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.ReadOnly = True
        '
        'DataGridViewTextBoxColumn125
        '
        Me.DataGridViewTextBoxColumn125.DataPropertyName = "pesocaja"
        Me.DataGridViewTextBoxColumn125.HeaderText = "pesocaja"
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.ReadOnly = True
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.DataPropertyName = "unicaja"
        Me.DataGridViewTextBoxColumn126.HeaderText = "unicaja"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.ReadOnly = True
        '
        'DataGridViewTextBoxColumn127
        '
        Me.DataGridViewTextBoxColumn127.DataPropertyName = "aranceles"
        Me.DataGridViewTextBoxColumn127.HeaderText = "aranceles"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.ReadOnly = True
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.DataPropertyName = "fcaducidad"
        Me.DataGridViewTextBoxColumn128.HeaderText = "fcaducidad"
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.ReadOnly = True
        '
        'DataGridViewTextBoxColumn129
        '
        Me.DataGridViewTextBoxColumn129.DataPropertyName = "volumen"
        Me.DataGridViewTextBoxColumn129.HeaderText = "volumen"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.ReadOnly = True
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.DataPropertyName = "alto"
        Me.DataGridViewTextBoxColumn130.HeaderText = "alto"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.ReadOnly = True
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.DataPropertyName = "ancho"
        Me.DataGridViewTextBoxColumn131.HeaderText = "ancho"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.ReadOnly = True
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.DataPropertyName = "largo"
        Me.DataGridViewTextBoxColumn132.HeaderText = "largo"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.ReadOnly = True
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.DataPropertyName = "tara"
        Me.DataGridViewTextBoxColumn133.HeaderText = "tara"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.ReadOnly = True
        '
        'DataGridViewTextBoxColumn134
        '
        Me.DataGridViewTextBoxColumn134.DataPropertyName = "stockini"
        Me.DataGridViewTextBoxColumn134.HeaderText = "stockini"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        Me.DataGridViewTextBoxColumn134.ReadOnly = True
        '
        'DataGridViewTextBoxColumn135
        '
        Me.DataGridViewTextBoxColumn135.DataPropertyName = "stockmini"
        Me.DataGridViewTextBoxColumn135.HeaderText = "stockmini"
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        Me.DataGridViewTextBoxColumn135.ReadOnly = True
        '
        'DataGridViewTextBoxColumn136
        '
        Me.DataGridViewTextBoxColumn136.DataPropertyName = "stockmax"
        Me.DataGridViewTextBoxColumn136.HeaderText = "stockmax"
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        Me.DataGridViewTextBoxColumn136.ReadOnly = True
        '
        'DataGridViewTextBoxColumn137
        '
        Me.DataGridViewTextBoxColumn137.DataPropertyName = "pendienterecibir"
        Me.DataGridViewTextBoxColumn137.HeaderText = "pendienterecibir"
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        Me.DataGridViewTextBoxColumn137.ReadOnly = True
        '
        'DataGridViewTextBoxColumn138
        '
        Me.DataGridViewTextBoxColumn138.DataPropertyName = "pendienteservir"
        Me.DataGridViewTextBoxColumn138.HeaderText = "pendienteservir"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        Me.DataGridViewTextBoxColumn138.ReadOnly = True
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.DataPropertyName = "iva"
        Me.DataGridViewTextBoxColumn139.HeaderText = "iva"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn25
        '
        Me.DataGridViewCheckBoxColumn25.DataPropertyName = "servicio"
        Me.DataGridViewCheckBoxColumn25.HeaderText = "servicio"
        Me.DataGridViewCheckBoxColumn25.Name = "DataGridViewCheckBoxColumn25"
        Me.DataGridViewCheckBoxColumn25.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn26
        '
        Me.DataGridViewCheckBoxColumn26.DataPropertyName = "usointerno"
        Me.DataGridViewCheckBoxColumn26.HeaderText = "usointerno"
        Me.DataGridViewCheckBoxColumn26.Name = "DataGridViewCheckBoxColumn26"
        Me.DataGridViewCheckBoxColumn26.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn27
        '
        Me.DataGridViewCheckBoxColumn27.DataPropertyName = "compuesto"
        Me.DataGridViewCheckBoxColumn27.HeaderText = "compuesto"
        Me.DataGridViewCheckBoxColumn27.Name = "DataGridViewCheckBoxColumn27"
        Me.DataGridViewCheckBoxColumn27.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn28
        '
        Me.DataGridViewCheckBoxColumn28.DataPropertyName = "deteriorado"
        Me.DataGridViewCheckBoxColumn28.HeaderText = "deteriorado"
        Me.DataGridViewCheckBoxColumn28.Name = "DataGridViewCheckBoxColumn28"
        Me.DataGridViewCheckBoxColumn28.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn29
        '
        Me.DataGridViewCheckBoxColumn29.DataPropertyName = "robado"
        Me.DataGridViewCheckBoxColumn29.HeaderText = "robado"
        Me.DataGridViewCheckBoxColumn29.Name = "DataGridViewCheckBoxColumn29"
        Me.DataGridViewCheckBoxColumn29.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn30
        '
        Me.DataGridViewCheckBoxColumn30.DataPropertyName = "perdido"
        Me.DataGridViewCheckBoxColumn30.HeaderText = "perdido"
        Me.DataGridViewCheckBoxColumn30.Name = "DataGridViewCheckBoxColumn30"
        Me.DataGridViewCheckBoxColumn30.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn31
        '
        Me.DataGridViewCheckBoxColumn31.DataPropertyName = "obsoleto"
        Me.DataGridViewCheckBoxColumn31.HeaderText = "obsoleto"
        Me.DataGridViewCheckBoxColumn31.Name = "DataGridViewCheckBoxColumn31"
        Me.DataGridViewCheckBoxColumn31.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn32
        '
        Me.DataGridViewCheckBoxColumn32.DataPropertyName = "inventaria"
        Me.DataGridViewCheckBoxColumn32.HeaderText = "inventaria"
        Me.DataGridViewCheckBoxColumn32.Name = "DataGridViewCheckBoxColumn32"
        Me.DataGridViewCheckBoxColumn32.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn33
        '
        Me.DataGridViewCheckBoxColumn33.DataPropertyName = "novedad"
        Me.DataGridViewCheckBoxColumn33.HeaderText = "novedad"
        Me.DataGridViewCheckBoxColumn33.Name = "DataGridViewCheckBoxColumn33"
        Me.DataGridViewCheckBoxColumn33.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn34
        '
        Me.DataGridViewCheckBoxColumn34.DataPropertyName = "controlexistencias"
        Me.DataGridViewCheckBoxColumn34.HeaderText = "controlexistencias"
        Me.DataGridViewCheckBoxColumn34.Name = "DataGridViewCheckBoxColumn34"
        Me.DataGridViewCheckBoxColumn34.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn35
        '
        Me.DataGridViewCheckBoxColumn35.DataPropertyName = "listar"
        Me.DataGridViewCheckBoxColumn35.HeaderText = "listar"
        Me.DataGridViewCheckBoxColumn35.Name = "DataGridViewCheckBoxColumn35"
        Me.DataGridViewCheckBoxColumn35.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn36
        '
        Me.DataGridViewCheckBoxColumn36.DataPropertyName = "web"
        Me.DataGridViewCheckBoxColumn36.HeaderText = "web"
        Me.DataGridViewCheckBoxColumn36.Name = "DataGridViewCheckBoxColumn36"
        Me.DataGridViewCheckBoxColumn36.ReadOnly = True
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.DataPropertyName = "formaventa"
        Me.DataGridViewTextBoxColumn140.HeaderText = "formaventa"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.ReadOnly = True
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.DataPropertyName = "precauciones"
        Me.DataGridViewTextBoxColumn141.HeaderText = "precauciones"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.ReadOnly = True
        '
        'DataGridViewTextBoxColumn142
        '
        Me.DataGridViewTextBoxColumn142.DataPropertyName = "descripcionoferta"
        Me.DataGridViewTextBoxColumn142.HeaderText = "descripcionoferta"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.ReadOnly = True
        '
        'DataGridViewTextBoxColumn143
        '
        Me.DataGridViewTextBoxColumn143.DataPropertyName = "tipoenvase"
        Me.DataGridViewTextBoxColumn143.HeaderText = "tipoenvase"
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.ReadOnly = True
        '
        'DataGridViewTextBoxColumn144
        '
        Me.DataGridViewTextBoxColumn144.DataPropertyName = "refprov"
        Me.DataGridViewTextBoxColumn144.HeaderText = "refprov"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        Me.DataGridViewTextBoxColumn144.ReadOnly = True
        '
        'DataGridViewTextBoxColumn145
        '
        Me.DataGridViewTextBoxColumn145.DataPropertyName = "idautor"
        Me.DataGridViewTextBoxColumn145.HeaderText = "idautor"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.ReadOnly = True
        '
        'DataGridViewTextBoxColumn146
        '
        Me.DataGridViewTextBoxColumn146.DataPropertyName = "ideditorial"
        Me.DataGridViewTextBoxColumn146.HeaderText = "ideditorial"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.ReadOnly = True
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.DataPropertyName = "idcoleccion"
        Me.DataGridViewTextBoxColumn147.HeaderText = "idcoleccion"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.ReadOnly = True
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.DataPropertyName = "unidadvolumen"
        Me.DataGridViewTextBoxColumn148.HeaderText = "unidadvolumen"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.ReadOnly = True
        '
        'DataGridViewTextBoxColumn149
        '
        Me.DataGridViewTextBoxColumn149.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn149.HeaderText = "observaciones"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        Me.DataGridViewTextBoxColumn149.ReadOnly = True
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.DataPropertyName = "pvp1"
        Me.DataGridViewTextBoxColumn150.HeaderText = "pvp1"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        Me.DataGridViewTextBoxColumn150.ReadOnly = True
        '
        'DataGridViewTextBoxColumn151
        '
        Me.DataGridViewTextBoxColumn151.DataPropertyName = "pvp2"
        Me.DataGridViewTextBoxColumn151.HeaderText = "pvp2"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        Me.DataGridViewTextBoxColumn151.ReadOnly = True
        '
        'DataGridViewTextBoxColumn152
        '
        Me.DataGridViewTextBoxColumn152.DataPropertyName = "pvp3"
        Me.DataGridViewTextBoxColumn152.HeaderText = "pvp3"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        Me.DataGridViewTextBoxColumn152.ReadOnly = True
        '
        'DataGridViewTextBoxColumn153
        '
        Me.DataGridViewTextBoxColumn153.DataPropertyName = "pvp4"
        Me.DataGridViewTextBoxColumn153.HeaderText = "pvp4"
        Me.DataGridViewTextBoxColumn153.Name = "DataGridViewTextBoxColumn153"
        Me.DataGridViewTextBoxColumn153.ReadOnly = True
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.DataPropertyName = "pvptpv"
        Me.DataGridViewTextBoxColumn154.HeaderText = "pvptpv"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        Me.DataGridViewTextBoxColumn154.ReadOnly = True
        '
        'DataGridViewTextBoxColumn155
        '
        Me.DataGridViewTextBoxColumn155.DataPropertyName = "dto1"
        Me.DataGridViewTextBoxColumn155.HeaderText = "dto1"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        Me.DataGridViewTextBoxColumn155.ReadOnly = True
        '
        'DataGridViewTextBoxColumn156
        '
        Me.DataGridViewTextBoxColumn156.DataPropertyName = "dto2"
        Me.DataGridViewTextBoxColumn156.HeaderText = "dto2"
        Me.DataGridViewTextBoxColumn156.Name = "DataGridViewTextBoxColumn156"
        Me.DataGridViewTextBoxColumn156.ReadOnly = True
        '
        'DataGridViewTextBoxColumn157
        '
        Me.DataGridViewTextBoxColumn157.DataPropertyName = "dto3"
        Me.DataGridViewTextBoxColumn157.HeaderText = "dto3"
        Me.DataGridViewTextBoxColumn157.Name = "DataGridViewTextBoxColumn157"
        Me.DataGridViewTextBoxColumn157.ReadOnly = True
        '
        'DataGridViewTextBoxColumn158
        '
        Me.DataGridViewTextBoxColumn158.DataPropertyName = "dto4"
        Me.DataGridViewTextBoxColumn158.HeaderText = "dto4"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        Me.DataGridViewTextBoxColumn158.ReadOnly = True
        '
        'DataGridViewTextBoxColumn159
        '
        Me.DataGridViewTextBoxColumn159.DataPropertyName = "dtotpv"
        Me.DataGridViewTextBoxColumn159.HeaderText = "dtotpv"
        Me.DataGridViewTextBoxColumn159.Name = "DataGridViewTextBoxColumn159"
        Me.DataGridViewTextBoxColumn159.ReadOnly = True
        '
        'DataGridViewTextBoxColumn160
        '
        Me.DataGridViewTextBoxColumn160.DataPropertyName = "ean"
        Me.DataGridViewTextBoxColumn160.HeaderText = "ean"
        Me.DataGridViewTextBoxColumn160.Name = "DataGridViewTextBoxColumn160"
        Me.DataGridViewTextBoxColumn160.ReadOnly = True
        '
        'DataGridViewTextBoxColumn161
        '
        Me.DataGridViewTextBoxColumn161.DataPropertyName = "idproveedor"
        Me.DataGridViewTextBoxColumn161.HeaderText = "idproveedor"
        Me.DataGridViewTextBoxColumn161.Name = "DataGridViewTextBoxColumn161"
        Me.DataGridViewTextBoxColumn161.ReadOnly = True
        '
        'DataGridViewTextBoxColumn162
        '
        Me.DataGridViewTextBoxColumn162.DataPropertyName = "cantultima"
        Me.DataGridViewTextBoxColumn162.HeaderText = "cantultima"
        Me.DataGridViewTextBoxColumn162.Name = "DataGridViewTextBoxColumn162"
        Me.DataGridViewTextBoxColumn162.ReadOnly = True
        '
        'DataGridViewTextBoxColumn163
        '
        Me.DataGridViewTextBoxColumn163.DataPropertyName = "existencias"
        Me.DataGridViewTextBoxColumn163.HeaderText = "existencias"
        Me.DataGridViewTextBoxColumn163.Name = "DataGridViewTextBoxColumn163"
        Me.DataGridViewTextBoxColumn163.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn37
        '
        Me.DataGridViewCheckBoxColumn37.DataPropertyName = "activarpeyme"
        Me.DataGridViewCheckBoxColumn37.HeaderText = "activarpeyme"
        Me.DataGridViewCheckBoxColumn37.Name = "DataGridViewCheckBoxColumn37"
        Me.DataGridViewCheckBoxColumn37.ReadOnly = True
        '
        'DataGridViewTextBoxColumn164
        '
        Me.DataGridViewTextBoxColumn164.DataPropertyName = "lote"
        Me.DataGridViewTextBoxColumn164.HeaderText = "lote"
        Me.DataGridViewTextBoxColumn164.Name = "DataGridViewTextBoxColumn164"
        Me.DataGridViewTextBoxColumn164.ReadOnly = True
        '
        'DataGridViewTextBoxColumn165
        '
        Me.DataGridViewTextBoxColumn165.DataPropertyName = "unidadlote"
        Me.DataGridViewTextBoxColumn165.HeaderText = "unidadlote"
        Me.DataGridViewTextBoxColumn165.Name = "DataGridViewTextBoxColumn165"
        Me.DataGridViewTextBoxColumn165.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn38
        '
        Me.DataGridViewCheckBoxColumn38.DataPropertyName = "controlnserie"
        Me.DataGridViewCheckBoxColumn38.HeaderText = "controlnserie"
        Me.DataGridViewCheckBoxColumn38.Name = "DataGridViewCheckBoxColumn38"
        Me.DataGridViewCheckBoxColumn38.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn39
        '
        Me.DataGridViewCheckBoxColumn39.DataPropertyName = "controllote"
        Me.DataGridViewCheckBoxColumn39.HeaderText = "controllote"
        Me.DataGridViewCheckBoxColumn39.Name = "DataGridViewCheckBoxColumn39"
        Me.DataGridViewCheckBoxColumn39.ReadOnly = True
        '
        'DataGridViewTextBoxColumn166
        '
        Me.DataGridViewTextBoxColumn166.DataPropertyName = "diaslote"
        Me.DataGridViewTextBoxColumn166.HeaderText = "diaslote"
        Me.DataGridViewTextBoxColumn166.Name = "DataGridViewTextBoxColumn166"
        Me.DataGridViewTextBoxColumn166.ReadOnly = True
        '
        'DataGridViewTextBoxColumn167
        '
        Me.DataGridViewTextBoxColumn167.DataPropertyName = "garantia"
        Me.DataGridViewTextBoxColumn167.HeaderText = "garantia"
        Me.DataGridViewTextBoxColumn167.Name = "DataGridViewTextBoxColumn167"
        Me.DataGridViewTextBoxColumn167.ReadOnly = True
        '
        'DataGridViewTextBoxColumn168
        '
        Me.DataGridViewTextBoxColumn168.DataPropertyName = "fenvase"
        Me.DataGridViewTextBoxColumn168.HeaderText = "fenvase"
        Me.DataGridViewTextBoxColumn168.Name = "DataGridViewTextBoxColumn168"
        Me.DataGridViewTextBoxColumn168.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn40
        '
        Me.DataGridViewCheckBoxColumn40.DataPropertyName = "preciotalla"
        Me.DataGridViewCheckBoxColumn40.HeaderText = "preciotalla"
        Me.DataGridViewCheckBoxColumn40.Name = "DataGridViewCheckBoxColumn40"
        Me.DataGridViewCheckBoxColumn40.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn41
        '
        Me.DataGridViewCheckBoxColumn41.DataPropertyName = "preciocolor"
        Me.DataGridViewCheckBoxColumn41.HeaderText = "preciocolor"
        Me.DataGridViewCheckBoxColumn41.Name = "DataGridViewCheckBoxColumn41"
        Me.DataGridViewCheckBoxColumn41.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn42
        '
        Me.DataGridViewCheckBoxColumn42.DataPropertyName = "soloweb"
        Me.DataGridViewCheckBoxColumn42.HeaderText = "soloweb"
        Me.DataGridViewCheckBoxColumn42.Name = "DataGridViewCheckBoxColumn42"
        Me.DataGridViewCheckBoxColumn42.ReadOnly = True
        '
        'DataGridViewTextBoxColumn169
        '
        Me.DataGridViewTextBoxColumn169.DataPropertyName = "www"
        Me.DataGridViewTextBoxColumn169.HeaderText = "www"
        Me.DataGridViewTextBoxColumn169.Name = "DataGridViewTextBoxColumn169"
        Me.DataGridViewTextBoxColumn169.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn43
        '
        Me.DataGridViewCheckBoxColumn43.DataPropertyName = "ofertasn"
        Me.DataGridViewCheckBoxColumn43.HeaderText = "ofertasn"
        Me.DataGridViewCheckBoxColumn43.Name = "DataGridViewCheckBoxColumn43"
        Me.DataGridViewCheckBoxColumn43.ReadOnly = True
        '
        'DataGridViewTextBoxColumn170
        '
        Me.DataGridViewTextBoxColumn170.DataPropertyName = "pvpoferta"
        Me.DataGridViewTextBoxColumn170.HeaderText = "pvpoferta"
        Me.DataGridViewTextBoxColumn170.Name = "DataGridViewTextBoxColumn170"
        Me.DataGridViewTextBoxColumn170.ReadOnly = True
        '
        'DataGridViewTextBoxColumn171
        '
        Me.DataGridViewTextBoxColumn171.DataPropertyName = "finioferta"
        Me.DataGridViewTextBoxColumn171.HeaderText = "finioferta"
        Me.DataGridViewTextBoxColumn171.Name = "DataGridViewTextBoxColumn171"
        Me.DataGridViewTextBoxColumn171.ReadOnly = True
        '
        'DataGridViewTextBoxColumn172
        '
        Me.DataGridViewTextBoxColumn172.DataPropertyName = "ffinoferta"
        Me.DataGridViewTextBoxColumn172.HeaderText = "ffinoferta"
        Me.DataGridViewTextBoxColumn172.Name = "DataGridViewTextBoxColumn172"
        Me.DataGridViewTextBoxColumn172.ReadOnly = True
        '
        'DataGridViewTextBoxColumn173
        '
        Me.DataGridViewTextBoxColumn173.DataPropertyName = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn173.HeaderText = "iddepartamentoweb"
        Me.DataGridViewTextBoxColumn173.Name = "DataGridViewTextBoxColumn173"
        Me.DataGridViewTextBoxColumn173.ReadOnly = True
        '
        'DataGridViewTextBoxColumn174
        '
        Me.DataGridViewTextBoxColumn174.DataPropertyName = "idseccion"
        Me.DataGridViewTextBoxColumn174.HeaderText = "idseccion"
        Me.DataGridViewTextBoxColumn174.Name = "DataGridViewTextBoxColumn174"
        Me.DataGridViewTextBoxColumn174.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn44
        '
        Me.DataGridViewCheckBoxColumn44.DataPropertyName = "consultar"
        Me.DataGridViewCheckBoxColumn44.HeaderText = "consultar"
        Me.DataGridViewCheckBoxColumn44.Name = "DataGridViewCheckBoxColumn44"
        Me.DataGridViewCheckBoxColumn44.ReadOnly = True
        '
        'DataGridViewTextBoxColumn175
        '
        Me.DataGridViewTextBoxColumn175.DataPropertyName = "factumes"
        Me.DataGridViewTextBoxColumn175.HeaderText = "factumes"
        Me.DataGridViewTextBoxColumn175.Name = "DataGridViewTextBoxColumn175"
        Me.DataGridViewTextBoxColumn175.ReadOnly = True
        '
        'DataGridViewTextBoxColumn176
        '
        Me.DataGridViewTextBoxColumn176.DataPropertyName = "desdemes"
        Me.DataGridViewTextBoxColumn176.HeaderText = "desdemes"
        Me.DataGridViewTextBoxColumn176.Name = "DataGridViewTextBoxColumn176"
        Me.DataGridViewTextBoxColumn176.ReadOnly = True
        '
        'DataGridViewTextBoxColumn177
        '
        Me.DataGridViewTextBoxColumn177.DataPropertyName = "tasapverde"
        Me.DataGridViewTextBoxColumn177.HeaderText = "tasapverde"
        Me.DataGridViewTextBoxColumn177.Name = "DataGridViewTextBoxColumn177"
        Me.DataGridViewTextBoxColumn177.ReadOnly = True
        '
        'DataGridViewTextBoxColumn178
        '
        Me.DataGridViewTextBoxColumn178.DataPropertyName = "margencomercial1"
        Me.DataGridViewTextBoxColumn178.HeaderText = "margencomercial1"
        Me.DataGridViewTextBoxColumn178.Name = "DataGridViewTextBoxColumn178"
        Me.DataGridViewTextBoxColumn178.ReadOnly = True
        '
        'DataGridViewTextBoxColumn179
        '
        Me.DataGridViewTextBoxColumn179.DataPropertyName = "portes"
        Me.DataGridViewTextBoxColumn179.HeaderText = "portes"
        Me.DataGridViewTextBoxColumn179.Name = "DataGridViewTextBoxColumn179"
        Me.DataGridViewTextBoxColumn179.ReadOnly = True
        '
        'DataGridViewTextBoxColumn180
        '
        Me.DataGridViewTextBoxColumn180.DataPropertyName = "imagen"
        Me.DataGridViewTextBoxColumn180.HeaderText = "imagen"
        Me.DataGridViewTextBoxColumn180.Name = "DataGridViewTextBoxColumn180"
        Me.DataGridViewTextBoxColumn180.ReadOnly = True
        '
        'DataGridViewTextBoxColumn181
        '
        Me.DataGridViewTextBoxColumn181.DataPropertyName = "webconsulta"
        Me.DataGridViewTextBoxColumn181.HeaderText = "webconsulta"
        Me.DataGridViewTextBoxColumn181.Name = "DataGridViewTextBoxColumn181"
        Me.DataGridViewTextBoxColumn181.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn45
        '
        Me.DataGridViewCheckBoxColumn45.DataPropertyName = "articulokit"
        Me.DataGridViewCheckBoxColumn45.HeaderText = "articulokit"
        Me.DataGridViewCheckBoxColumn45.Name = "DataGridViewCheckBoxColumn45"
        Me.DataGridViewCheckBoxColumn45.ReadOnly = True
        '
        'DataGridViewTextBoxColumn182
        '
        Me.DataGridViewTextBoxColumn182.DataPropertyName = "fultcompra"
        Me.DataGridViewTextBoxColumn182.HeaderText = "fultcompra"
        Me.DataGridViewTextBoxColumn182.Name = "DataGridViewTextBoxColumn182"
        Me.DataGridViewTextBoxColumn182.ReadOnly = True
        '
        'DataGridViewTextBoxColumn183
        '
        Me.DataGridViewTextBoxColumn183.DataPropertyName = "ultcantcompra"
        Me.DataGridViewTextBoxColumn183.HeaderText = "ultcantcompra"
        Me.DataGridViewTextBoxColumn183.Name = "DataGridViewTextBoxColumn183"
        Me.DataGridViewTextBoxColumn183.ReadOnly = True
        '
        'DataGridViewTextBoxColumn184
        '
        Me.DataGridViewTextBoxColumn184.DataPropertyName = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn184.HeaderText = "ultpreciocompra"
        Me.DataGridViewTextBoxColumn184.Name = "DataGridViewTextBoxColumn184"
        Me.DataGridViewTextBoxColumn184.ReadOnly = True
        '
        'DataGridViewTextBoxColumn185
        '
        Me.DataGridViewTextBoxColumn185.DataPropertyName = "fultfactura"
        Me.DataGridViewTextBoxColumn185.HeaderText = "fultfactura"
        Me.DataGridViewTextBoxColumn185.Name = "DataGridViewTextBoxColumn185"
        Me.DataGridViewTextBoxColumn185.ReadOnly = True
        '
        'DataGridViewTextBoxColumn186
        '
        Me.DataGridViewTextBoxColumn186.DataPropertyName = "coste"
        Me.DataGridViewTextBoxColumn186.HeaderText = "coste"
        Me.DataGridViewTextBoxColumn186.Name = "DataGridViewTextBoxColumn186"
        Me.DataGridViewTextBoxColumn186.ReadOnly = True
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
        Me.DataGridViewTextBoxColumn187.ReadOnly = True
        '
        'DataGridViewTextBoxColumn188
        '
        Me.DataGridViewTextBoxColumn188.DataPropertyName = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn188.HeaderText = "feclprevistallegada"
        Me.DataGridViewTextBoxColumn188.Name = "DataGridViewTextBoxColumn188"
        Me.DataGridViewTextBoxColumn188.ReadOnly = True
        '
        'DataGridViewTextBoxColumn189
        '
        Me.DataGridViewTextBoxColumn189.DataPropertyName = "idusuario"
        Me.DataGridViewTextBoxColumn189.HeaderText = "idusuario"
        Me.DataGridViewTextBoxColumn189.Name = "DataGridViewTextBoxColumn189"
        Me.DataGridViewTextBoxColumn189.ReadOnly = True
        '
        'DataGridViewTextBoxColumn190
        '
        Me.DataGridViewTextBoxColumn190.DataPropertyName = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn190.HeaderText = "ultpreciocoste"
        Me.DataGridViewTextBoxColumn190.Name = "DataGridViewTextBoxColumn190"
        Me.DataGridViewTextBoxColumn190.ReadOnly = True
        '
        'DataGridViewTextBoxColumn191
        '
        Me.DataGridViewTextBoxColumn191.DataPropertyName = "margencomercial2"
        Me.DataGridViewTextBoxColumn191.HeaderText = "margencomercial2"
        Me.DataGridViewTextBoxColumn191.Name = "DataGridViewTextBoxColumn191"
        Me.DataGridViewTextBoxColumn191.ReadOnly = True
        '
        'DataGridViewTextBoxColumn192
        '
        Me.DataGridViewTextBoxColumn192.DataPropertyName = "margencomercial3"
        Me.DataGridViewTextBoxColumn192.HeaderText = "margencomercial3"
        Me.DataGridViewTextBoxColumn192.Name = "DataGridViewTextBoxColumn192"
        Me.DataGridViewTextBoxColumn192.ReadOnly = True
        '
        'DataGridViewTextBoxColumn193
        '
        Me.DataGridViewTextBoxColumn193.DataPropertyName = "margencomercial4"
        Me.DataGridViewTextBoxColumn193.HeaderText = "margencomercial4"
        Me.DataGridViewTextBoxColumn193.Name = "DataGridViewTextBoxColumn193"
        Me.DataGridViewTextBoxColumn193.ReadOnly = True
        '
        'DataGridViewTextBoxColumn194
        '
        Me.DataGridViewTextBoxColumn194.DataPropertyName = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn194.HeaderText = "margencomercialtpv"
        Me.DataGridViewTextBoxColumn194.Name = "DataGridViewTextBoxColumn194"
        Me.DataGridViewTextBoxColumn194.ReadOnly = True
        '
        'DataGridViewTextBoxColumn195
        '
        Me.DataGridViewTextBoxColumn195.DataPropertyName = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn195.HeaderText = "margencomercialoferta"
        Me.DataGridViewTextBoxColumn195.Name = "DataGridViewTextBoxColumn195"
        Me.DataGridViewTextBoxColumn195.ReadOnly = True
        '
        'DataGridViewTextBoxColumn196
        '
        Me.DataGridViewTextBoxColumn196.DataPropertyName = "isbn"
        Me.DataGridViewTextBoxColumn196.HeaderText = "isbn"
        Me.DataGridViewTextBoxColumn196.Name = "DataGridViewTextBoxColumn196"
        Me.DataGridViewTextBoxColumn196.ReadOnly = True
        '
        'DataGridViewTextBoxColumn197
        '
        Me.DataGridViewTextBoxColumn197.DataPropertyName = "idplaca"
        Me.DataGridViewTextBoxColumn197.HeaderText = "idplaca"
        Me.DataGridViewTextBoxColumn197.Name = "DataGridViewTextBoxColumn197"
        Me.DataGridViewTextBoxColumn197.ReadOnly = True
        '
        'DataGridViewTextBoxColumn198
        '
        Me.DataGridViewTextBoxColumn198.DataPropertyName = "unidadesplaca"
        Me.DataGridViewTextBoxColumn198.HeaderText = "unidadesplaca"
        Me.DataGridViewTextBoxColumn198.Name = "DataGridViewTextBoxColumn198"
        Me.DataGridViewTextBoxColumn198.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn46
        '
        Me.DataGridViewCheckBoxColumn46.DataPropertyName = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn46.HeaderText = "dtoexposicion"
        Me.DataGridViewCheckBoxColumn46.Name = "DataGridViewCheckBoxColumn46"
        Me.DataGridViewCheckBoxColumn46.ReadOnly = True
        '
        'DataGridViewTextBoxColumn199
        '
        Me.DataGridViewTextBoxColumn199.DataPropertyName = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn199.HeaderText = "importedescuentoexposicion"
        Me.DataGridViewTextBoxColumn199.Name = "DataGridViewTextBoxColumn199"
        Me.DataGridViewTextBoxColumn199.ReadOnly = True
        '
        'DataGridViewTextBoxColumn200
        '
        Me.DataGridViewTextBoxColumn200.DataPropertyName = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn200.HeaderText = "unidadmedidasale"
        Me.DataGridViewTextBoxColumn200.Name = "DataGridViewTextBoxColumn200"
        Me.DataGridViewTextBoxColumn200.ReadOnly = True
        '
        'DataGridViewTextBoxColumn201
        '
        Me.DataGridViewTextBoxColumn201.DataPropertyName = "idacrilico"
        Me.DataGridViewTextBoxColumn201.HeaderText = "idacrilico"
        Me.DataGridViewTextBoxColumn201.Name = "DataGridViewTextBoxColumn201"
        Me.DataGridViewTextBoxColumn201.ReadOnly = True
        '
        'DataGridViewTextBoxColumn202
        '
        Me.DataGridViewTextBoxColumn202.DataPropertyName = "idserigrafia"
        Me.DataGridViewTextBoxColumn202.HeaderText = "idserigrafia"
        Me.DataGridViewTextBoxColumn202.Name = "DataGridViewTextBoxColumn202"
        Me.DataGridViewTextBoxColumn202.ReadOnly = True
        '
        'DataGridViewTextBoxColumn203
        '
        Me.DataGridViewTextBoxColumn203.DataPropertyName = "unidadentra"
        Me.DataGridViewTextBoxColumn203.HeaderText = "unidadentra"
        Me.DataGridViewTextBoxColumn203.Name = "DataGridViewTextBoxColumn203"
        Me.DataGridViewTextBoxColumn203.ReadOnly = True
        '
        'DataGridViewTextBoxColumn204
        '
        Me.DataGridViewTextBoxColumn204.DataPropertyName = "unidadsale"
        Me.DataGridViewTextBoxColumn204.HeaderText = "unidadsale"
        Me.DataGridViewTextBoxColumn204.Name = "DataGridViewTextBoxColumn204"
        Me.DataGridViewTextBoxColumn204.ReadOnly = True
        '
        'DataGridViewTextBoxColumn205
        '
        Me.DataGridViewTextBoxColumn205.DataPropertyName = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn205.HeaderText = "equivalenciaentra"
        Me.DataGridViewTextBoxColumn205.Name = "DataGridViewTextBoxColumn205"
        Me.DataGridViewTextBoxColumn205.ReadOnly = True
        '
        'DataGridViewTextBoxColumn206
        '
        Me.DataGridViewTextBoxColumn206.DataPropertyName = "equivalenciasale"
        Me.DataGridViewTextBoxColumn206.HeaderText = "equivalenciasale"
        Me.DataGridViewTextBoxColumn206.Name = "DataGridViewTextBoxColumn206"
        Me.DataGridViewTextBoxColumn206.ReadOnly = True
        '
        'DataGridViewTextBoxColumn207
        '
        Me.DataGridViewTextBoxColumn207.DataPropertyName = "bloquede"
        Me.DataGridViewTextBoxColumn207.HeaderText = "bloquede"
        Me.DataGridViewTextBoxColumn207.Name = "DataGridViewTextBoxColumn207"
        Me.DataGridViewTextBoxColumn207.ReadOnly = True
        '
        'DataGridViewTextBoxColumn208
        '
        Me.DataGridViewTextBoxColumn208.DataPropertyName = "preciosalida"
        Me.DataGridViewTextBoxColumn208.HeaderText = "preciosalida"
        Me.DataGridViewTextBoxColumn208.Name = "DataGridViewTextBoxColumn208"
        Me.DataGridViewTextBoxColumn208.ReadOnly = True
        '
        'ArticuloBindingSource1
        '
        Me.ArticuloBindingSource1.DataMember = "articulo"
        Me.ArticuloBindingSource1.DataSource = Me.DSArticuloEAN
        '
        'DSArticuloEAN
        '
        Me.DSArticuloEAN.DataSetName = "DSArticuloEAN"
        Me.DSArticuloEAN.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Factura2TableAdapter
        '
        Me.Factura2TableAdapter.ClearBeforeFill = True
        '
        'Factura2TableAdapter1
        '
        Me.Factura2TableAdapter1.ClearBeforeFill = True
        '
        'ArticuloTableAdapter
        '
        Me.ArticuloTableAdapter.ClearBeforeFill = True
        '
        'ArticuloTableAdapter1
        '
        Me.ArticuloTableAdapter1.ClearBeforeFill = True
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BorrarRadButton)
        Me.Controls.Add(Me.RadPageView1)
        Me.Controls.Add(Me.ArticuloEANDataGridView)
        Me.Controls.Add(Me.ArticuloCodigoDataGridView)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(1020, 297)
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.LineasRadPageViewPage.ResumeLayout(False)
        CType(Me.FacturaRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FacturaRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factura2BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSFactura2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPanel1.ResumeLayout(False)
        Me.GPanel1.PerformLayout()
        CType(Me.loteRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factura2BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSFactura2Registro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GComboboxNSerie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoCantidadServidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSAlmacen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloCodigoDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloCodigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloEANDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticuloBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSArticuloEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlmacenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
