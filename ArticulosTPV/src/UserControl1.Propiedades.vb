' Declares the events this user control exposes and the designer-visible properties that wrap its
' private fields. Most setters only store a value. CadenaConexion also persists a non-blank
' connection string to the application settings and announces it through ActualizaCadena.
' TabArticulos and TabAjustes show or hide whole groups of controls from a single flag.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports GComboboxImpresoras

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

#Region "Eventos TPV"
#Region "ColumnStyles TLBA"
    ''' <summary>
    ''' Each button event has its own delegate type, so a subscriber's handler must match that
    ''' specific type rather than one shared signature.
    ''' </summary>
    Public Event BotonCheckModificarPrecioVisible As BotonCheckModificarPrecioVisibleEventHandler
    Public Event BotonCheckDescuentoLineaVisible As BotonCheckDescuentoLineaVisibleEventHandler
    Public Event BotonCheckDevolucionVisible As BotonCheckDevolucionVisibleEventHandler
    Public Event BotonCheckAbrirCajonVisible As BotonCheckAbrirCajonVisibleEventHandler
    Public Event BotonCheckFacturaVisible As BotonCheckFacturaVisibleEventHandler
    Public Event BotonCheckParkingVisible As BotonCheckParkingVisibleEventHandler
    Public Event BotonCheckEntregaVisible As BotonCheckEntregaVisibleEventHandler
    Public Event BotonCheckDtoGeneralVisible As BotonCheckDtoGeneralVisibleEventHandler
    Public Event BotonCheckSinIVAVisible As BotonCheckSinIVAVisibleEventHandler
    Public Event BotonCheckAlbaranVisible As BotonCheckAlbaranVisibleEventHandler
    Public Event BotonCheckBonificacionVisible As BotonCheckBonificacionVisibleEventHandler
    Public Event BotonCheckInvitacionVisible As BotonCheckInvitacionVisibleEventHandler
    Public Event BotonCheckHistoricoVisible As BotonCheckHistoricoVisibleEventHandler
    Public Event BotonCheckProductosVisible As BotonCheckProductosVisibleEventHandler
    Public Event BotonCheckConsumoInternoVisible As BotonCheckConsumoInternoVisibleEventHandler
    Public Event BotonCheckCreditoVisible As BotonCheckCreditoVisibleEventHandler
#End Region

    ''' <summary>
    ''' These three events are separate from the button-visibility events and likewise each use a
    ''' dedicated delegate type.
    ''' </summary>
    Public Event Usuario As UsuarioEventHandler
    Public Event FichaSeccion As FichaSeccionEventHandler
    Public Event FichaArticulo As FichaArticuloEventHandler

#End Region


#Region "Codigos Seccion, Articulo, Usuario seleccionados."

    <System.ComponentModel.DefaultValue(""), _
 System.ComponentModel.Description("Cadena de conexion"), _
 System.ComponentModel.Category("ZalreRa")> _
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            ' The field is assigned before the blank check, so the getter returns whatever was
            ' last set, even a blank string.
            Me.Cadena = value
            ' Trim means a value such as "   " (or Nothing, which Trim turns into an empty string)
            ' is kept in Cadena but neither written to ConexionGestion nor announced.
            If Trim(value).Length > 0 Then
                My.Settings.ConexionGestion = value
                ' The setting is updated first, so an ActualizaCadena handler that reads
                ' My.Settings.ConexionGestion sees the new value.
                RaiseEvent ActualizaCadena(value)
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
 System.ComponentModel.Description("Codigo del articulo"), _
 System.ComponentModel.Category("ZalreRa")> _
 Public Property CodigoArticulo() As String
        Get
            Return strArticulo
        End Get
        Set(ByVal value As String)
            ' The code is stored as given, with no lookup or event, so nothing else reacts when it
            ' changes.
            strArticulo = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0), _
 System.ComponentModel.Description("Codigo Barras del articulo"), _
 System.ComponentModel.Category("ZalreRa")> _
 Public Property CodigoBarrasArticulo() As String
        Get
            Return strArticuloBarras
        End Get
        Set(ByVal value As String)
            strArticuloBarras = value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(0), _
  System.ComponentModel.Description("Terminal"), _
  System.ComponentModel.Category("ZalreRa")> _
    Public Property Terminal() As Integer
        Get
            Return intTerminal
        End Get
        Set(ByVal value As Integer)
            ' No range check is made, so any Integer, including zero or a negative number, is
            ' accepted.
            intTerminal = value
        End Set
    End Property

#End Region

    <System.ComponentModel.DefaultValue(0), _
  System.ComponentModel.Description("Tab Articulos"), _
  System.ComponentModel.Category("ZalreRa")> _
  Public Property TabArticulos() As Boolean
        Get
            Return oTabArticulos
        End Get
        Set(ByVal value As Boolean)
            ' One flag drives the search box, the grid and the panel together, so the three are
            ' always shown or hidden as a group.
            oTabArticulos = value
            BuscarTextBox.Visible = oTabArticulos
            ArticulosDataGridView.Visible = oTabArticulos
            ArticulosPanel.Visible = oTabArticulos
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), _
  System.ComponentModel.Description("Tab Ajustes"), _
  System.ComponentModel.Category("ZalreRa")> _
  Public Property TabAjustes() As Boolean
        Get
            Return oTabAjuste
        End Get
        Set(ByVal value As Boolean)
            oTabAjuste = value
            ' This flag toggles only AjustesPanel, unlike TabArticulos, which toggles three
            ' controls.
            AjustesPanel.Visible = oTabAjuste
        End Set
    End Property

End Class
