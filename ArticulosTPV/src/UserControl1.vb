' Declares the state, child controls and two public events of a Windows Forms user control. The
' constructor calls InitializeComponent, which has to run before any of the Friend control fields
' are used, because those fields hold Nothing until something assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Other code subscribes to these events with AddHandler or a Handles clause, and each event's
    ''' parameters come from its named delegate type.
    ''' </summary>
    Public Event ActualizaCadena As ActualizaCadenaEventHandler
    Public Event CodArticulo As CodArticuloEventHandler

    ''' <summary>
    ''' A Dim at class level makes the field private to the control. Starting the strings at ""
    ''' instead of Nothing means string calls on them cannot meet a null reference before the first
    ''' assignment.
    ''' </summary>
    Dim Cadena As String = ""

    Dim strArticulo As String = ""
    Dim strArticuloBarras As String = ""

    Dim oFila As Integer = 0

    ''' <summary>
    ''' These flags start False and the terminal number starts at zero, so they are in that state
    ''' until other code sets them.
    ''' </summary>
    Dim oTabArticulos As Boolean = False
    Dim oTabAjuste As Boolean = False
    Dim intTerminal As Integer = 0

    ''' <summary>
    ''' Short fields cap at 32767, so any count or position stored here must stay below that, or an
    ''' increment will overflow.
    ''' </summary>
    Dim TotalSecciones As Short = 0
    Dim TotalArticulos As Short = 0
    Dim BotonSiguiente As Short = 0
    Dim Seccion As Short = 0
    Dim intTabTactil As Integer = 0


    Dim PrimeraFilaGrid As Short = 0
    Dim UltimaFilaGrid As Short = 0

    Dim PrimeraFilaGridArticulos As Short = 0
    Dim UltimaFilaGridArticulos As Short = 0

    Dim ControlNSerie As Boolean = False
    Dim blnVisibleDescripcion As Boolean = True

    ''' <summary>
    ''' This flag starts True, while every other Boolean field here starts False.
    ''' </summary>
    Dim blnInicio As Boolean = True

    ''' <summary>
    ''' This is the only Public field, so code outside the assembly can read it or set it; it starts
    ''' False.
    ''' </summary>
    Public VFD As Boolean = False

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend limits these controls to the assembly. WithEvents lets Handles clauses bind to their
    ''' events, and when a field is reassigned, VB moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents IdcodigoDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VisiblewebDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VisibletpvDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ImagenDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdcodigoDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodbarrasDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PvptpvDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdseccionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImagenDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SiguienteArticulosButton As System.Windows.Forms.Button
    Friend WithEvents AnteriorArticulosButton As System.Windows.Forms.Button
    Friend WithEvents AnteriorSeccionButton As System.Windows.Forms.Button
    Friend WithEvents SiguienteSeccionButton As System.Windows.Forms.Button
    Friend WithEvents ArticulosButton As System.Windows.Forms.Button
    Friend WithEvents BotonCheckCredito As BotonCheck.BotonCheck
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents BuscarTextBox As TextBox
    Friend WithEvents TactilTabPage As TabPage
    Friend WithEvents IdcodigoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PvptpvDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents codbarras As DataGridViewTextBoxColumn
    Friend WithEvents Stock As DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents BalanzaCheckBox As CheckBox
    Friend WithEvents VisorConfiguracionComboBox As ComboBox
    Friend WithEvents VisorCheckBox As CheckBox
    Friend WithEvents VisorPuertoComboBox As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GuardarVisorPictureBox As PictureBox
    Friend WithEvents GuardarLabel19 As Label
    Friend WithEvents GuardarBalanzaPictureBox As PictureBox
    Friend WithEvents BalanzaPuertoComboBox As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents BalanzaConfiguracionComboBox As ComboBox
    Friend WithEvents GuardarBalanzaLabel22 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents GuardarImpresoraPictureBox As PictureBox
    Friend WithEvents ArticulosPanel As Panel
    Friend WithEvents AjustesPanel As Panel

    ''' <summary>
    ''' The constructor takes no parameters, which lets the Windows Forms designer and toolbox
    ''' create the control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
