Imports System.ComponentModel.DefaultValueAttribute
Imports System.ComponentModel

Imports Zalrera.Datos

''' <summary>
''' Shows the lines of a sales ticket in a grid and holds the document keys, prices and connection
''' strings that the host form sets. Most properties only store their value. CadenaConexion,
''' CadenaConexionContabilidad and CodigoArticulo also change the settings or the screen.
''' </summary>
Public Class LineasTPV

#Region " Declaraciones "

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

    ''' <summary>
    ''' Starts at zero, the same as RegistrosEfecto below.
    ''' </summary>
    Private oEstadoEfecto As Int16 = 0		'Estado Efecto pendiente 
    Private RegistrosEfecto As Integer = 0

    ''''''''''''''''''''''
    Private intEstado As Int16 = 1
    ''' <summary>
    ''' This is taken once, when the control is built. A control left open past the year end keeps
    ''' the old year until Ejercicio is set again.
    ''' </summary>
    Private intEjercicio As Int16 = Date.Now.Year
    Private intCentro As Integer = 0
    Private strSerie As String = ""
    Private intNumero As Integer = 0
    Private dblCantidadOld = 0

    Private Cadena As String = "" ' Cadena conexion con base de datos
    Private CadenaContabilidad As String = "" ' Cadena conexion con base de datos

    Private intAlmacen As Int16 = 0
    Private odFecha As DateTime

    Private intCliente As Integer = 0
    Private strCodigoArticulo As String
    Private bolExisteArticulo As Boolean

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

    Private intTotalBultos As Int32 = 0
    Private intTotalKilos As Double = 0
    Private intTotalUnidades As Int32 = 0

    ''' <summary>
    ''' Each instance gets its own set of data helpers, which are created together with the control.
    ''' </summary>
    Private oActualiza As New Zalrera.Datos.Modifica
    Private oBorrar As New Zalrera.Datos.Borra
    Private oLee As New Zalrera.Datos.Existe
    Private oNuevo As New Zalrera.Datos.Crea

    ''' <summary>
    ''' Cadena de conexión a la base de datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub ActualizaCadenaEventHandler(ByVal Cadena As String)
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event ActualizaCadena As ActualizaCadenaEventHandler

    ''' <summary>
    ''' Ayuda al usuario en encontrar un determinado artículo
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub AyudaArticuloEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event AyudaArticulo As AyudaArticuloEventHandler

    ''' <summary>
    ''' Ayuda al usuario en encontrar una determinada forma de pago
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub AyudaFpagoEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event AyudaFpago As AyudaFpagoEventHandler

    ''' <summary>
    ''' Ayuda al usuario en encontrar un determinado Banco
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub AyudaBancoEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event AyudaBanco As AyudaBancoEventHandler

    ''' <summary>
    ''' Ayuda al usuario en cualquier campo
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub AyudaEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event Ayuda As AyudaEventHandler

    ''' <summary>
    ''' Desencadena el calculo de importes
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub CalculaPieEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event CalculaPie As CalculaPieEventHandler

    ''' <summary>
    ''' Desencadena el calculo del número de serie
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub NumeroSerieEventHandler()
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event NumeroSerie As NumeroSerieEventHandler


    ''' <summary>
    ''' Muestra los cobros alojados en la 
    ''' tabla cobrosdocumento de la FPC
    ''' </summary>
    ''' <param name="Ejercicio"></param>
    ''' <param name="Centro"></param>
    ''' <param name="Serie"></param>
    ''' <param name="NUmero"></param>
    ''' <remarks></remarks>
    Public Delegate Sub CobrosDocumentoEventHandler(ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                                    ByVal Serie As String, ByVal NUmero As Integer)
    ''' <summary> Evento para que se pueda capturar por el formulario.</summary>
    ''' <remarks></remarks>
    Public Event CobrosDocumento As CobrosDocumentoEventHandler


#End Region

    ''' <summary>
    ''' The designer default matches the starting value of 1, so an unchanged state is not written
    ''' into the host form's code.
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(1), Description("Estado del boton.")> _
    Public Property Estado() As Int16
        Get
            Return intEstado
        End Get
        Set(ByVal value As Int16)
            intEstado = value
        End Set
    End Property

    <Category("ZalreRa"), Description("Ejercicio")> _
    Public Property Ejercicio() As Int16
        Get
            Return intEjercicio
        End Get
        Set(ByVal value As Int16)
            intEjercicio = value
        End Set
    End Property

    Private Function ShouldSerializeEjercicio() As Boolean
        Return intEjercicio <> Date.Now.Year
    End Function

    <Category("ZalreRa"), DefaultValue(0), Description("Centro")> _
    Public Property Centro() As Integer
        Get
            Return intCentro
        End Get
        Set(ByVal value As Integer)
            intCentro = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(""), Description("Serie")> _
    Public Property Serie() As String
        Get
            Return strSerie
        End Get
        Set(ByVal value As String)
            strSerie = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Numero")> _
    Public Property Numero() As Integer
        Get
            Return intNumero
        End Get
        Set(ByVal value As Integer)
            intNumero = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0)> _
    Public Property CantidadOld() As Double
        Get
            Return dblCantidadOld
        End Get
        Set(ByVal value As Double)
            dblCantidadOld = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(""), Description("Cadena de conexion")> _
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            ' The field always takes the new value, even when blank, but the stored setting and
            ' ActualizaCadena change only when the value has non-space text. Trim turns Nothing
            ' into an empty string, so Nothing is kept here without raising the event.
            Cadena = value
            If Trim(value).Length > 0 Then
                ' The setting is written before the event is raised, so a handler that reads
                ' My.Settings.ConexionGestion already sees the new string.
                My.Settings.ConexionGestion = value
                RaiseEvent ActualizaCadena(value)
            End If
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(""), Description("Cadena de conexion")> _
  Public Property CadenaConexionContabilidad() As String
        Get
            Return CadenaContabilidad
        End Get
        Set(ByVal value As String)
            ' This works like CadenaConexion but raises no event, so listeners of ActualizaCadena
            ' are not told about accounting changes.
            CadenaContabilidad = value
            ' Blank or all-space values leave the stored accounting setting unchanged.
            If Trim(value).Length > 0 Then
                My.Settings.ConexionContabilidad = value
            End If
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Almacen")> _
    Public Property Almacen() As Int16
        Get
            Return intAlmacen
        End Get
        Set(ByVal value As Int16)
            intAlmacen = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(""), Description("Fecha")> _
    Public Property Fecha() As DateTime
        Get
            Return odFecha
        End Get
        Set(ByVal value As DateTime)
            odFecha = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Cliente")> _
    Public Property Cliente() As Integer
        Get
            Return intCliente
        End Get
        Set(ByVal value As Integer)
            intCliente = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Codigo del articulo")> _
  Public Property CodigoArticulo() As String
        Get
            ' There is no backing field here: the value is the article box's live text, so setting
            ' it replaces what the user has typed.
            Return GTexboxArticulo.Text
        End Get
        Set(ByVal value As String)
            GTexboxArticulo.Text = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(False)> _
    Public Property ExistenciasArticulo() As Boolean
        Get
            Return bolExisteArticulo
        End Get
        Set(ByVal value As Boolean)
            bolExisteArticulo = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Modo existencias")> _
    Public Property TipoExistencia() As Int16
        Get
            Return intTipoExistencia
        End Get
        Set(ByVal value As Int16)
            intTipoExistencia = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Tipo de I.V.A.")> _
   Public Property TipoIva() As Int16
        Get
            Return intTipoIva
        End Get
        Set(ByVal value As Int16)
            intTipoIva = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("I.V.A.")> _
Public Property Iva() As Int16
        Get
            Return intIva
        End Get
        Set(ByVal value As Int16)
            intIva = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("PVP")> _
    Public Property PVP() As Double
        Get
            Return dobPVP
        End Get
        Set(ByVal value As Double)
            dobPVP = value
        End Set
    End Property


    ''' <summary>
    ''' The lines' adapter takes the connection string the host has just set.
    ''' </summary>
    Private Sub LineasTPV_ActualizaCadena(ByVal Cadena As String) Handles Me.ActualizaCadena
        Tickets2TableAdapter.Connection.ConnectionString = Cadena

    End Sub

    ''' <summary>
    ''' The grid shows the lines of the document the host has set. Focus starts in the article box,
    ''' and the units counter is reset to zero each time the control loads.
    ''' </summary>
    Private Sub LineasTPV_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Tickets2TableAdapter.Fill(DSTicket2.tickets2, Ejercicio, Centro, Serie, Numero)
        GTexboxArticulo.Focus()
        UnidadesRadTextBox.Text = "0"

    End Sub

    ''' <summary>
    ''' The hint shows only while the article box has focus, and it is cleared again in the Leave
    ''' handler.
    ''' </summary>
    Private Sub GTexboxArticulo_Enter(sender As System.Object, e As System.EventArgs) Handles GTexboxArticulo.Enter
        AyudaLabel.Text = "Pulse F1 para obtener ayuda"

    End Sub

    Private Sub GTexboxArticulo_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GTexboxArticulo.KeyDown
        ' Only F1 is handled here. Every other key goes on to the text box as usual.
        Select Case e.KeyCode
            Case Keys.F1
                MessageBox.Show("F1")
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the hint here pairs with the Enter handler, so the hint never stays on screen after
    ''' focus moves away.
    ''' </summary>
    Private Sub GTexboxArticulo_Leave(sender As System.Object, e As System.EventArgs) Handles GTexboxArticulo.Leave
        AyudaLabel.Text = ""

    End Sub

End Class
