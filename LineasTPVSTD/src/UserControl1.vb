' Holds the state of a Windows Forms user control: document identifiers, quantities, prices,
' discounts, per-article values and four data-access helper objects. The constructor builds the
' designer layout, and Dispose releases the designer's component container before handing off to
' the base control.
Imports Zalrera.Datos
Imports TelvoVia
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Private LineaActual As Integer = 0
    Private oFila As Integer

    ''' <summary>
    ''' Year is read once, when the control is constructed, and narrowed into an Int16, which any
    ''' calendar year fits.
    ''' </summary>
    Private intEjercicio As Int16 = Date.Now().Year
    Private intCentro As Int32 = 0
    Private strSerie As String = ""
    Private intNumero As Int32 = 0
    Private Cadena As String = ""
    Private intCantidadArticulos As Integer = 0
    Private intCantidadLinea As Double = 0
    Private intCliente As Integer = 0
    Private intEmpleado As Integer = 0
    Private intAlmacen As Integer = 0
    Private dblImporteEntregado As Double = 0
    Private dblBonifica As Double = 0
    Private strCodigoArticulo As String = ""
    Private strCodigoArticuloLinea As String = ""
    Private dblCantidad As Double = 0
    Private intFormaCobro As Integer = 0
    Private intEmpleadoActivo As Integer = 0
    Private intCajaActivo As Integer = 0
    Private intTipoExistencia As Integer = 0
    Private intEmpleadoTPV As Integer = 0
    Private Registros As Integer = 0
    Private PrecioLinea As Double = 0
    Private DtoLinea As Double = 0
    Private dblDtoCabecera1 As Double = 0
    Private bolPagado As Boolean = False
    Private bolDevolucion As Boolean = False
    Private dblDineroEntregado As Double = 0
    Private intLinea As Integer = 0
    Private fecFecha As Date
    Private strIdTarjeta As String = ""
    Private strNSerie As String = ""
    Private bolControlNumeroSerie As Boolean = False
    Private intTPV As Integer = 0
    Dim CodigoEAN As String = ""
    Dim DescripcionEAN As String = ""
    Dim IvaEAN As Integer = 0
    Dim FormaVentaEAN As Integer = 0
    ''' <summary>
    ''' Only this value is Public; the class-level Dim fields around it are private to the control.
    ''' </summary>
    Public PrecioEAN As Double = 0
    Dim StockminimoEAN As Integer = 0
    Dim DiasAvisoCaducidadEAN As Integer = 0
    Dim MarcaEAN As Integer = 0
    Dim ControlNumeroSerieEAN As Boolean = False
    Dim dblPeso As Double = 0
    Dim notengostock As Integer = 0
    Private tabla() As String
    Private oBalanza As Boolean = False
    ''' <summary>
    ''' Field initializers run before the constructor body, so these helpers exist before
    ''' InitializeComponent is called.
    ''' </summary>
    Private oBorra As New Zalrera.Datos.Borra
    Private oLee As New Zalrera.Datos.Existe
    Private oNuevo As New Zalrera.Datos.Crea
    Private oActualiza As New Zalrera.Datos.Modifica

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base control is disposed even if releasing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

End Class
