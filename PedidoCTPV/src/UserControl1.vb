' Partial Windows Forms user control that declares the events a hosting form can handle and the
' private state for an order. That state covers year, centre, series, number and line values in
' plain, document and payment variants, plus article, VAT, price and total values. The constructor
' builds the controls through InitializeComponent, and Dispose releases the component container
' before the base control.
Imports Telerik.WinControls
Imports Zalrera

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

#Region "Variables Publicas"
    ''' <summary>
    ''' Each event is declared with its own delegate type, so a host attaches handlers with
    ''' AddHandler or WithEvents.
    ''' </summary>
    Public Event AyudaBanco As AyudaBancoEventHandler
    Public Event Ayuda As AyudaEventHandler
    Public Event CalculaPie As CalculaPieEventHandler
    Public Event NumeroSerie As NumeroSerieEventHandler
    Public Event CobrosDocumento As CobrosDocumentoEventHandler
    Public Event ActualizaCadena As ActualizaCadenaEventHandler
    Public Event CreaArticulo As CreaArticuloEventHandler
    Public Event UltimosPedido As UltimosPedidoEventHandler
    Public Event Extracto As ExtractoEventHandler
    Public Event Guardar As GuardarEventHandler

    Private oEjercicio As Integer
    Private oEjercicioDocumento As Integer
    Private oEjercicioCobro As Integer
    Private oCentro As Integer
    Private oCentroDocumento As Int16
    Private oCentroCobro As Int16
    Private oSerie As String
    Private oSerieDocumento As String
    Private oSeriecobro As String
    Private oNumero As Integer
    Private oNumeroDocumento As Integer
    Private oNumeroCobro As Integer
    Private oNli As Int16
    Private oNliEfecto As Int16
    Private oNliDocumento As Int16
    Private oAlmacen As Int16 = 0
    Private oEstadoEfecto As Int16 = 0
    Private RegistrosEfecto As Integer = 0
    Private oFila As Integer = 0
    Private oLineasPedido As Integer = 0

    Private intEstado As Int16 = 1
    ''' <summary>
    ''' Takes the current year when the control is built; a year fits in Int16, whose maximum is
    ''' 32767.
    ''' </summary>
    Private intEjercicio As Int16 = Date.Now.Year
    Private intCentro As Integer = 0
    Private strSerie As String = ""
    Private intNumero As Integer = 0
    ''' <summary>
    ''' Has no As clause, so its type comes from the initializer or is Object, depending on Option
    ''' Infer.
    ''' </summary>
    Private dblCantidadOld = 0
    Private Cadena As String = ""
    Private CadenaContabilidad As String = ""
    Private intAlmacen As Int16 = 0
    Private odFecha As Date
    Private intCliente As Integer = 0
    Private strCodigoArticulo As String
    Private bolExisteArticulo As Boolean
    Private bolBloqueoPVP As Boolean = False
    ''' <summary>
    ''' A separate data-access object of each kind is created per control instance.
    ''' </summary>
    Private oActualiza As New Datos.Modifica
    Private oBorrar As New Datos.Borra
    Private oLee As New Datos.Existe
    Private oNuevo As New Datos.Crea
    Private strLocalizacion As String
    Private intTipoExistencia As Int16
    Private intModelo As Int16 = 0
    Private intColor As Int16 = 0
    Private intAcabado As Int16 = 0
    Private intPlaca As Int16 = 0
    Private intSerigrafia As Int16 = 0

    Private intTipoIva As Int16 = 0
    Private intIva As Int16 = 0
    Private intTarifa As Int16 = 0

    Private dobPVP As Double = 0
    Private dobPCoste As Double = 0

    Private intTotalBultos As Integer = 0
    ''' <summary>
    ''' Typed Double despite its prefix, so it can hold fractional kilos.
    ''' </summary>
    Private intTotalKilos As Double = 0

    Private intEstadoPedido As Integer = 0
    Private intTotalUnidades As Integer = 0
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True, not on the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base control is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
