' Serves as the base Windows Forms form that the program's screens inherit. It holds process-wide
' session state in Shared fields: user, company, store and terminal, current document, toolbar
' permissions and language. It also exposes designer properties and overridable hooks that
' inheriting forms fill in. On Load it runs LeeRecurso, Inicia, EscribeRecurso and MenuFormulario
' in that order, then registers the form by window handle in Formularios, the table
' CerrarFormularios walks to close the other forms. Changing the language rebuilds the resource
' file name, reads that .resources file to translate texts and menu items, and checks menu access
' per user through Zalrera.Datos.Conexion. Helpers cover comma-decimal formatting, the NIF letter
' and proportional rescaling on resize.
Imports Zalrera.Datos
Imports System.Collections
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization

Imports Microsoft
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Imports Microsoft.Win32

Namespace IU
''' <summary>
''' Every inheriting form shares the Shared members below, so a user, document, language or resource
''' file set through one form is what every other form in the process reads.
''' </summary>
Public Class ClaseFormulario
    Inherits System.Windows.Forms.Form

    '/// Codigos de programas
    Public Enum CodigoAplicacion

        ''' <summary>
        ''' Zero means no program. Each code in the Mutua group is the matching company code plus
        ''' 10, for example Gestion 2 and MGestion 12. Web codes start at 20 and specific programs
        ''' at 100. CodigoPrograma stores these values as a plain Integer.
        ''' </summary>
        none = 0

        'Programas Empresas
        Contabilidad = 1
        Gestion = 2
        TPV = 3
        Hotel = 4
        TPVTienda = 5
        TPVHosteleria = 6
        FServicios = 7
        AsesoriaNautica = 8

        'Programas Mutua
        MContabilidad = 11
        MGestion = 12
        MTPV = 13
        MHotel = 14
        MTPVTienda = 15
        MTPVHosteleria = 16
        MFServicios = 17
        MAsesoriaNautica = 18

        'Programas Web
        WContabilidad = 20
        WGestion = 21
        WTPV = 22
        Whotel = 23

        'Programas especificos
        GestionVertical = 100
        GestionVerticalTorvinia = 101

    End Enum

    '/// Tipo de puesto
    Public Enum TipoClienteServidor
        ''' <summary>
        ''' Numbered like the Shared ClienteServidor integer below, where 0 marks the server post
        ''' and 1 a client post.
        ''' </summary>
        Servidor = 0
        Cliente = 1
    End Enum

    '/// Lista de Formularios
    Public Shared Formularios As New System.Collections.Hashtable
    '/// Variables para el estado de Transicion
    Private Enum FadeFlag
        FADEIN
        FADEOUT
    End Enum
    ''' <summary>
    ''' Nothing assigned to an enum field is its zero value, so this starts as FADEIN; the first two
    ''' constructors and FadeActivo also set it explicitly.
    ''' </summary>
    Private Status As FadeFlag = Nothing
    '/// Paso de transicion
    Private intTransicion As Integer = 0
    '/// Bandera de error (Activar error)
    Private intControlError As Integer = 0
    '/// Código de la aplicación
    Private intCodigoAplicacion As Integer = 0
    '/// Cliente - Servidor
    Private intClienteServidor As Integer = 0
    '/// Conexion a internet
    Private blnInternet As Boolean
    '/// Clase del formulario
    Private strClaseFormulario As String
    '/// Usuario de acceso al formulario
    Public Shared strUsuario As String = ""
    '/// Codigo usuario
    Public Shared idUsuario As Integer = 0
    '/// Codigo usuarioTPV
    Public Shared idUsuarioTPV As Integer = 0
    '/// Nombre de la empresa
    Public Shared NombreEmpresa As String = ""

    '/// Foto de Usuario
    Public Shared UsuarioPathFoto As String = ""

    '/// Fichero de configuracion
    Private Shared strFicheroRecursos As String = "zalrera"
    ''' <summary>
    ''' Path of the XML configuration file that Idioma and LeeTextoMenu open through ArchivoXml; it
    ''' stays empty until FicheroConfiguracion is set, for example by the third constructor.
    ''' </summary>
    Protected Shared strFicheroConfiguracion As String = ""

    '///Cliente -Servidor
#Region " Cliente - Servidor "
    '/// Serie del producto
    Public Shared CodigoS As Integer = 0
    Public Shared Codigol As Integer = 0
    Public Shared CodigoAlfa As String = ""
    '/// Servidor
    Public Shared Servidor As String = ""
    Public Shared Serie As String = ""
    Public Shared Numero As Integer = 0

    'Variables Globales que afectan al Cliente - Servidor de la tabla tmtcv_Vales
    '/// Servidor = 0, Cliente = 1
    Public Shared ClienteServidor As Integer = 0
    '/// Tiendas
    Public Shared Centro As Integer = 0
    Public Shared Terminal As Integer = 0
    Public Shared Almacen As Integer = 0
    '/// Turno
    Public Shared Turno As Integer = 0
    '/// Ejercicio
    Public Shared Ejercicio As Integer = System.DateTime.Now.Year
    Public Shared TotalFacturado As Double = 0
#End Region

    '/// Documentos
    Public Shared TipoDocumento As Integer = 0
    ''' <summary>
    ''' With TipoDocumento these Shared fields describe one current document for the whole process,
    ''' so working on a second document overwrites the values of the first.
    ''' </summary>
    Public Shared EjercicioDocumento As Integer = 0
    Public Shared CentroDocumento As Integer = 0
    Public Shared SerieDocumento As String = ""
    Public Shared FechaDocumento As DateTime = Nothing
    Public Shared NumeroDocumento As Integer = 0
    Public Shared ClienteDocumento As Integer = 0
    Public Shared TotalDocumento As Double = 0
    Public Shared EntregadoDocumento As Double = 0
    Public Shared RestaDocumento As Double = 0

    'Comenzar: no perder imputs
    Public Shared BtnNuevo As Boolean = True
    ''' <summary>
    ''' Like BtnNuevo these permission flags are Shared, so every open form sees the same state.
    ''' </summary>
    Public Shared BtnBorra As Boolean = True
    Public Shared BtnImprime As Boolean = True
    Public Shared BtnGuarda As Boolean = True
    Public Shared Supervisor As Boolean = False
    Public Shared Propiedades As Boolean = True

#Region " Declaraciones APIs "

    '/// API para saber si tenemos conexion a internet
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByVal ByReflpdwFlags As Integer, ByVal dwReserved As Integer) As Integer

    '/// API para desactivar botón X
    Private Declare Function GetSystemMenu Lib "User32" (ByVal hWnd As Integer, ByVal bRevert As Boolean) As IntPtr
    ''' <summary>
    ''' User32 system-menu calls take handles as Integer, so an IntPtr handle must be converted with
    ''' ToInt32 first, as DesactivarBotonX does.
    ''' </summary>
    Private Declare Function GetMenuItemCount Lib "User32" (ByVal hMenu As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "User32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Long) As IntPtr
    Private Declare Function DrawMenuBar Lib "User32" (ByVal hWnd As Integer) As IntPtr

    ''' <summary>
    ''' Standard Win32 menu flags for RemoveMenu: address the item by position, remove it, or mark
    ''' it disabled.
    ''' </summary>
    Private Const MF_BYPOSITION As Integer = &H400
    Private Const MF_REMOVE As Integer = &H1000
    Private Const MF_DISABLED As Integer = &H2

#End Region

#Region " Propiedades públicad adicionales "
    '/// Controles con errores
    <Description("Contiene los controles con errores"), DefaultValue(0), Category("ZalreRa")> Public Property ControlError() As Integer
        Get
            Return intControlError
        End Get
        Set(ByVal Value As Integer)
            intControlError = Value
        End Set
    End Property

    '/// Codigo de la aplicación
    <Description("Codigo del programa"), Category("ZalreRa"), DefaultValue(0)> Public Property CodigoPrograma() As Integer
        Get
            Return intCodigoAplicacion
        End Get
        Set(ByVal Value As Integer)
            intCodigoAplicacion = Value
        End Set
    End Property

    '/// Copia de la aplicacion activa
    Private Shared bolCopiaAplicacion As Boolean = True
    ''' <summary>
    ''' Backed by a Shared field, so setting this on any form changes it for every form in the
    ''' process.
    ''' </summary>
    <Description("Si desea ejecutar mas copias de un programa"), Category("ZalreRa"), DefaultValue(True)> Public Property CopiaAplicacion() As Boolean
        Get
            Return bolCopiaAplicacion
        End Get
        Set(ByVal Value As Boolean)
            bolCopiaAplicacion = Value
        End Set
    End Property

    <Description("Si la aplicación controla empresas Sí/No"), Category("ZalreRa"), DefaultValue(True)> Public Property Empresas() As Boolean
        Get
            Return blnEmpresas
        End Get
        Set(ByVal Value As Boolean)
            blnEmpresas = Value
        End Set
    End Property

    '/// Botón de la barra ////////////////////////////

    '/// Primero
    Private blnBotonPrimero As Boolean = False
    ''' <summary>
    ''' The Boton* properties only store flags; this class draws no buttons from them, leaving it to
    ''' inheriting forms to apply them to their toolbars.
    ''' </summary>
    <Description("Estado del Boton Primero en la barra de navegación"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonPrimero() As Boolean
        Get
            Return blnBotonPrimero
        End Get
        Set(ByVal Value As Boolean)
            blnBotonPrimero = Value
        End Set
    End Property
    '/// Anterior
    Private blnBotonAnterior As Boolean = False
    <Description("Estado del Boton Anterior en la barra de navegación"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonAnterior() As Boolean
        Get
            Return blnBotonAnterior
        End Get
        Set(ByVal Value As Boolean)
            blnBotonAnterior = Value
        End Set
    End Property
    '/// Siguiente
    Private blnBotonSiguiente As Boolean = False
    <Description("Estado del Boton Siguiente en la barra de navegación"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonSiguiente() As Boolean
        Get
            Return blnBotonSiguiente
        End Get
        Set(ByVal Value As Boolean)
            blnBotonSiguiente = Value
        End Set
    End Property
    '/// Ultimo
    Private blnBotonUltimo As Boolean = False
    <Description("Estado del Boton Ultimo en la barra de navegación"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonUltimo() As Boolean
        Get
            Return blnBotonUltimo
        End Get
        Set(ByVal Value As Boolean)
            blnBotonUltimo = Value
        End Set
    End Property
    '/// Borrar
    Private blnBotonBorrar As Boolean = False
    <Description("Estado del Boton Borrar en la barra navegación"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonBorrar() As Boolean
        Get
            Return blnBotonBorrar
        End Get
        Set(ByVal Value As Boolean)
            blnBotonBorrar = Value
        End Set
    End Property

    '/// Nuevo
    Private blnBotonNuevo As Boolean = False
    <Description("Estado del Boton Nuevo"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonNuevo() As Boolean
        Get
            Return blnBotonNuevo
        End Get
        Set(ByVal Value As Boolean)
            blnBotonNuevo = Value
        End Set
    End Property

    '/// Deshacer
    Private blnBotonDeshacer As Boolean = False
    <Description("Estado del Boton Deshacer"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonDeshacer() As Boolean
        Get
            Return blnBotonDeshacer
        End Get
        Set(ByVal Value As Boolean)
            blnBotonDeshacer = Value
        End Set
    End Property
    '/// Pegar
    Private blnBotonPegar As Boolean = False
    <Description("Estado del Boton Pegar"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonPegar() As Boolean
        Get
            Return blnBotonPegar
        End Get
        Set(ByVal Value As Boolean)
            blnBotonPegar = Value
        End Set
    End Property
    '/// Copiar
    Private blnBotonCopiar As Boolean = False
    <Description("Estado del Boton Copiar"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonCopiar() As Boolean
        Get
            Return blnBotonCopiar
        End Get
        Set(ByVal Value As Boolean)
            blnBotonCopiar = Value
        End Set
    End Property
    '/// Cortar
    Private blnBotonCortar As Boolean = False
    <Description("Estado del Boton Cortar"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonCortar() As Boolean
        Get
            Return blnBotonCortar
        End Get
        Set(ByVal Value As Boolean)
            blnBotonCortar = Value
        End Set
    End Property
    '/// Imprimir
    Private blnBotonImprimir As Boolean = False
    <Description("Estado del Boton Imprimir"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonImprimir() As Boolean
        Get
            ' Whenever a default printer name is found, the backing field is forced to True and
            ' stays True, so a later Set to False is overridden on the next read while a printer
            ' remains installed.
            If ImpresoraDefault.Length > 0 Then
                blnBotonImprimir = True
            End If
            Return blnBotonImprimir
        End Get
        Set(ByVal Value As Boolean)
            blnBotonImprimir = Value
        End Set
    End Property
    '/// Guardar
    Private blnBotonGuardar As Boolean = False
    <Description("Estado del Boton Guardar"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonGuardar() As Boolean
        Get
            Return blnBotonGuardar
        End Get
        Set(ByVal Value As Boolean)
            blnBotonGuardar = Value
        End Set
    End Property

    '/// Abrir
    Private blnBotonAbrir As Boolean = False
    <Description("Estado del Boton Abrir"), Category("ZalreRa"), DefaultValue(False)> Public Property BotonAbrir() As Boolean
        Get
            Return blnBotonAbrir
        End Get
        Set(ByVal Value As Boolean)
            blnBotonAbrir = Value
        End Set
    End Property

    '/// Saber si la aplicacion trabaja por empresas
    Private blnEmpresas As Boolean = True

    '/// Usuarios de la sesión
    <Description("Usuario de acceso al programa "), Category("ZalreRa"), DefaultValue("")> Public Shared Property Usuario() As String
        Get
            Return strUsuario
        End Get
        Set(ByVal Value As String)
            strUsuario = Value
        End Set
    End Property
#End Region

#Region " Propiedades públicas sólo lectura "
    '/// Manejador del formulario
    <Description("Handle del formulario"), Category("ZalreRa"), DefaultValue(0)> Public ReadOnly Property HandleFormulario() As IntPtr
        Get
            ' Reading Handle creates the window handle if it does not exist yet; this value is the
            ' key under which the form is stored in Formularios.
            Return CType(Me.Handle, IntPtr)
        End Get
    End Property

    '/// Agregando propiedades
    '/// Tiempo de Transicion
    <Description("Tiempo de Transicion (0-1000 ms)"), Category("ZalreRa"), DefaultValue(1)> Public Property TiempoTransicion() As Integer
        Get
            Return FadeTimer.Interval
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 1 to 1000 fall back to 1 ms rather than raising an error: 0 or 1500
            ' give 1, while 250 is kept as 250.
            If Value <= 0 Or Value > 1000 Then
                FadeTimer.Interval = 1
            Else
                FadeTimer.Interval = Value
            End If
        End Set
    End Property
    '/// Idioma seleccionado
    Private Shared strIdioma As String = "es"
    <Description("Idioma seleccionado"), Category("ZalreRa"), DefaultValue("es")> Public Shared Property IdiomaSeleccionado() As String
        Get
            Return strIdioma
        End Get
        Set(ByVal Value As String)
            strIdioma = Value
            ' Changing the language also rebuilds the resource file name. For example, "en" gives
            ' "zalrera_en.resources". Any earlier FicheroRecursos value is overwritten.
            strFicheroRecursos = "zalrera_" + Value + ".resources"
        End Set
    End Property
    '/// Bloear botón X
    Private blnBotonX As Boolean = False
    <Description("Si queremos desactivar el boton X del formulario "), Category("ZalreRa"), DefaultValue(False)> Public Property BotonX() As Boolean
        Get
            Return blnBotonX
        End Get
        Set(ByVal Value As Boolean)
            blnBotonX = Value
        End Set
    End Property
#End Region
    '/// Redefinición de la propiedades en los formularios hijos
    <Description("Clase de Formulario del que Hereda "), Category("ZalreRa"), DefaultValue("")> Public Overridable ReadOnly Property ClaseFormulario() As String
        Get
            ' Returns the base class name; inheriting forms override it to report their own class.
            Return "ClaseFormulario"
        End Get
    End Property
    '/// Obtiene el nombre del formulario padre propietario (Datos)
    <Description("Clase de Formulario Padre "), Category("ZalreRa"), DefaultValue("")> Public Overridable ReadOnly Property ClaseFormularioPadre() As String
        Get
            Return "ClaseFormulario"
        End Get
    End Property
    ''' <summary>
    ''' Shared, so the owner passed to the second constructor is replaced by whichever form was
    ''' constructed last with an owner.
    ''' </summary>
    Private Shared oFrmFormularioPadre As System.Windows.Forms.Form = Nothing
#Region " Paso de transición "
    <Category("ZalreRa"), Description("Salto de transición (1-50)"), DefaultValue(5)> Public Property SaltoTransicion() As Integer
        Get
            Return intTransicion
        End Get
        Set(ByVal Value As Integer)
            ' Out-of-range steps fall back to 5: 0 or 60 become 5, and 12 is kept.
            If Value < 1 Or Value > 50 Then
                intTransicion = 5
            Else
                intTransicion = Value
            End If
        End Set
    End Property
#End Region

    Private bFadeActivo As Boolean
    Public Property FadeActivo() As Boolean
        Get
            Return bFadeActivo
        End Get
        Set(ByVal Value As Boolean)
            bFadeActivo = Value
            ' Switching fading off restores full opacity, stops the timer and resets the state to
            ' FADEIN, so the form is never left half transparent.
            If Not Value Then
                Opacity = 1
                FadeTimer.Enabled = False
                Status = FadeFlag.FADEIN
            End If
        End Set
    End Property

#Region " Propiedad imágen asociada a una barra de herramientas "

#End Region

#Region " Propiedades del Fichero de Recursos "

    ''' <summary>
    ''' Shared reader over the current .resources file, set by Idioma and IdiomaMenu before they
    ''' hand its enumerator on to LeeTexto or LeeTextoMenu.
    ''' </summary>
    Public Shared oIdioma As System.Resources.ResourceReader
    ''' <summary>
    ''' intIdioma below starts at es (1); 0 is kept for no language.
    ''' </summary>
    Private Enum IdiomaPrograma
        none = 0
        es = 1
        en = 2
    End Enum
#End Region

#Region " Propiedades para la conexion a Internet (Pagina Web - Direccion IP) "

    '/// Direccion web
    Private strDireccionWeb As String = "www.gestion-empresas.example"
    <Category("ZalreRa"), Description("Dirección pagina web"), DefaultValue("http://www.gestion-empresas.example")> Public Property DireccionWeb() As String
        Get
            Return strDireccionWeb
        End Get
        Set(ByVal Value As String)
            strDireccionWeb = Value
        End Set
    End Property
    <Description("Direcctorio de la BD, en el servidor"), Category("ZalreRa"), DefaultValue("")> Public Property DirectorioBD() As String
        Get
            Return strDirectorioBD
        End Get
        Set(ByVal Value As String)
            strDirectorioBD = Value
        End Set
    End Property

#End Region


#Region " Propiedades del fichero de Recursos "

#End Region

#Region " Desactivar Boton X (API) "
    '/// Desactivar el boton de cerrar (X) para evitar conflictos con MDI Form
    Public Sub DesactivarBotonX(ByVal hWnd As IntPtr)
        Dim SysMenu As IntPtr
        Try
            ' False asks for the current system menu rather than restoring the default one; any
            ' exception only shows a generic message box.
            SysMenu = GetSystemMenu(hWnd.ToInt32, False)
        Catch ex As Exception
            MessageBox.Show("Se ha producido un error ")
        End Try
    End Sub
#End Region

    Private strDirectorioBD As String = ""

    ''' <summary>
    ''' Evaluated when each form is constructed, so by default it holds the folder of the running
    ''' executable.
    ''' </summary>
    Private strPathEjecutable As String = My.Application.Info.DirectoryPath.ToString
    <Description("Direcctorio del ejecutable"), Category("ZalreRa"), DefaultValue("")> Public Property PathEjecutable() As String
        Get
            Return Me.strPathEjecutable
        End Get
        Set(ByVal Value As String)
            strPathEjecutable = Value
        End Set
    End Property
    ''' <summary>
    ''' Handed as is to ResourceReader in Idioma and IdiomaMenu, so a bare file name is resolved
    ''' against the current working directory. Setting IdiomaSeleccionado overwrites it.
    ''' </summary>
    <Description("Fichero de recursos"), Category("ZalreRa"), DefaultValue("zalrera")> Public Shared Property FicheroRecursos() As String
        Get
            Return strFicheroRecursos
        End Get
        Set(ByVal Value As String)
            strFicheroRecursos = Value
        End Set
    End Property
    <Description("Fichero de configuracion"), Category("ZalreRa"), DefaultValue("")> Protected Shared Property FicheroConfiguracion() As String
        Get
            Return strFicheroConfiguracion
        End Get
        Set(ByVal Value As String)
            strFicheroConfiguracion = Value
        End Set
    End Property
    <Description("IP de la maquina"), Category("ZalreRa"), DefaultValue("")> Protected Shared ReadOnly Property IpMaquina() As String
        Get
            ' Resolves the local host name and returns the first address in the list, so the
            ' result follows the resolver's order; an empty address list raises an index
            ' exception.
            Dim dns As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName)
            Return dns.AddressList(0).ToString
        End Get
    End Property

    <Category("ZalreRa"), Description("Tiene conexion internet"), DefaultValue(False)> Public ReadOnly Property ConexionInternet() As Boolean
        Get
            Return Me.Internet()
        End Get
    End Property

    <Description("Impresora por defecto"), Category("ZalreRa"), DefaultValue("")> Public ReadOnly Property ImpresoraDefault() As String
        Get
            ' A new PageSettings is bound to the system's default printer, so PrinterName is the
            ' default printer's name, or empty when none is installed.
            Dim psDefaultSettings As New PageSettings
            Return psDefaultSettings.PrinterSettings.PrinterName
        End Get
    End Property

    '/// Para buscar el numero de serial de la maquina de donde proviene el cliente
    <Description("Número de serie de la maquina"), Category("ZalreRa"), DefaultValue("")> Public Shared ReadOnly Property NSerieMaquina() As String
        Get
            Dim pVolumeSerialNumber As IntPtr
            Dim lpMaximumComponentLength As IntPtr
            Dim pFileSystemFlags As IntPtr
            Dim strVolumeSerialNumber As String = ""
            Dim Win32APIObject As New Win32API

            ' Reads volume information for drive C:\ through the Win32API helper; only the serial
            ' number output is used.
            Dim bSuccess As Boolean = Win32API.GetVolumeInformation("C:\", Nothing, Nothing, pVolumeSerialNumber, lpMaximumComponentLength, pFileSystemFlags, Nothing, Nothing)
            Dim HDSerial As Int32

            If bSuccess = True Then
                HDSerial = pVolumeSerialNumber.ToInt32
                ' Formats the 32-bit serial as uppercase hexadecimal. For example, 439041101 gives
                ' "1A2B3C4D", and a negative value such as -1 gives its two's-complement form
                ' "FFFFFFFF". If the call fails, the result is an empty string.
                strVolumeSerialNumber = Convert.ToString(HDSerial, 16).ToUpper
            End If

            Return strVolumeSerialNumber
        End Get
    End Property

    '/// Obtiene Nombre de la aplicacion
    <Description("Nombre de la aplicacion"), Category("ZalreRa"), DefaultValue("")> Public Property NombreAplicacion() As String
        Get
            ' The getter builds a new Entorno on every read and returns its NombreExe; the value
            ' given to the setter is not consulted here.
            Dim Entorno As New Entorno
            Return Entorno.NombreExe
        End Get
        Set(ByVal Value As String)
            strNombreAplicacion = Value
        End Set
    End Property
    '/// Nombre de la aplicacion
    Private strNombreAplicacion As String = ""

    '/// Nombre del programa 
    <Description("Nombre del programa "), Category("ZalreRa"), DefaultValue("")> Public Property NombrePrograma() As String
        Get
            Dim Entorno As New Entorno
            Return Entorno.NombreExe
        End Get
        Set(ByVal Value As String)
            strVersion = Value
        End Set
    End Property
    '/// Referencia Cultura
    Private Shared oReferenciaCultural As System.Globalization.CultureInfo

    '/// Fichero de recursos 
    Private Shared recArchivoRecursos As System.Resources.ResourceManager
    ''' <summary>
    ''' Shared, so a ResourceManager assigned through any form is returned to all of them.
    ''' </summary>
    <Description("Archivo de recursos"), Category("ZalreRa"), DefaultValue("")> Public Shared Property ArchivoRecursos() As ResourceManager
        Get
            Return recArchivoRecursos
        End Get
        Set(ByVal Value As ResourceManager)
            recArchivoRecursos = Value
        End Set
    End Property
    '/// Idioma 
    Private intIdioma As Integer = IdiomaPrograma.es
    Private blnVerBarraNavegacion As Boolean = False

    '/// Datos para exportacion de datos Include
    Private strVersion As String = ""
    '/// Formulario y Controles  ///////////////////////////////////////

    ' Formulario padre
    Public Shared oFomularioMDI As System.Windows.Forms.Form

    Private blnGuardarCambios As Boolean = True
    <Description("Si desea guardar los cambios"), Category("ZalreRa"), DefaultValue("")> Protected Property GuadarCambios() As Boolean
        Get
            Return blnGuardarCambios
        End Get
        Set(ByVal Value As Boolean)
            blnGuardarCambios = Value
        End Set
    End Property

    ' Filas
    Private intFilas As Integer = 0
    <Description("Numero de filas en la tabla"), Category("ZalreRa"), DefaultValue("")> Protected Property Filas() As Integer
        Get
            Return intFilas
        End Get
        Set(ByVal Value As Integer)
            intFilas = Value
        End Set
    End Property
    Private dtTabla As DataTable
    ''' <summary>
    ''' Tabla and TablaNavegacion share the same dtTabla, and each setter calls ActualizaEnlaces, so
    ''' inheriting forms rebind their controls whenever either one is assigned.
    ''' </summary>
    <Category("ZalreRa"), Description("Numero de filas en la tabla"), DefaultValue("")> Protected Property Tabla() As DataTable
        Get
            Return dtTabla
        End Get
        Set(ByVal Value As DataTable)
            dtTabla = Value
            ActualizaEnlaces()
        End Set
    End Property

    '/// Para utilizar tabla y barra de navegacion
    <Description("Tabla asignada a la barra de navegacion"), Category("ZalreRa"), DefaultValue("")> Protected Property TablaNavegacion() As DataTable
        Get
            Return dtTabla
        End Get
        Set(ByVal Value As DataTable)
            dtTabla = Value
            ActualizaEnlaces()
        End Set
    End Property

    'Posicion Registro
    Private intPosicion As Integer = 0
    <Description("Posicion en los registros de la tabla"), Category("ZalreRa"), DefaultValue("")> Protected Property PosicionRegistro() As Integer
        Get
            Return intPosicion
        End Get
        Set(ByVal Value As Integer)
            intPosicion = Value
        End Set
    End Property

    'Tamaño del Formulario
    Dim SizeAux As SizeF

    ''' <summary>
    ''' Starts with fading enabled in the FADEIN state, the timer stopped and a step of 5;
    ''' AutoScaleMode None leaves scaling to EndResize.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Status = FadeFlag.FADEIN
        Me.FadeTimer.Enabled = False
        intTransicion = 5
        bFadeActivo = True
        Me.AutoScaleMode = AutoScaleMode.None
    End Sub
    Public Sub New(ByRef Formulario As Form)
        InitializeComponent()
        Status = FadeFlag.FADEIN
        Me.FadeTimer.Enabled = False
        intTransicion = 5
        bFadeActivo = True
        ' Stored in a Shared field, so this owner becomes the parent seen by every instance.
        oFrmFormularioPadre = Formulario
        Me.AutoScaleMode = AutoScaleMode.None
    End Sub
    Public Sub New(ByVal NombrePrograma As String, ByVal FicheroConfiguracion As String, ByVal FicheroRecursos As String, ByVal IdiomaSeleccionado As String)
        MyBase.New()
        InitializeComponent()
        Me.NombrePrograma = NombrePrograma
        ' Order matters: FicheroRecursos is set first and then IdiomaSeleccionado rebuilds it.
        ' With FicheroRecursos "x.resources" and language "en", the final name is
        ' "zalrera_en.resources". Fade fields are not set here and keep their field defaults.
        Global.Zalrera.IU.ClaseFormulario.FicheroConfiguracion = FicheroConfiguracion
        Global.Zalrera.IU.ClaseFormulario.FicheroRecursos = FicheroRecursos
        Global.Zalrera.IU.ClaseFormulario.IdiomaSeleccionado = IdiomaSeleccionado
        Me.AutoScaleMode = AutoScaleMode.None
    End Sub

    ''' <summary>
    ''' Always reports no connection at this level; ConexionInternet reads this method, so an
    ''' inheriting form overrides it to do a real check.
    ''' </summary>
    Public Overridable Function Internet() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' The name must be the full manifest resource name inside the running assembly; an unknown
    ''' name yields Nothing instead of an exception.
    ''' </summary>
    Public Function GetEmbeddedResource(ByVal strname As String) As Stream
        Return System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strname)
    End Function

#Region " Visual Components Designer "

    Dim T As Boolean

#End Region

#Region " Methods "
    Public Function CopiaEjecutable() As Integer
        Dim pa() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' The count includes the current process, so 1 means only this instance is running and 2
        ' means one other copy exists.
        Return CShort(pa.Length)
    End Function
    ''' <summary>
    ''' Only button 0 does something here, closing the form; the other listed numbers take no action
    ''' unless an inheriting form overrides this method.
    ''' </summary>
    Public Overridable Sub BotonBarra(ByVal NumeroBoton As Integer)
        Select Case NumeroBoton
            Case 0
                Me.Close()

            Case 2
            Case 3
            Case 4
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
        End Select
    End Sub
    ''' <summary>
    ''' These hooks do nothing at this level. On Load, LeeRecurso runs before Inicia and
    ''' EscribeRecurso after it, so an override can rely on that order.
    ''' </summary>
    Public Overridable Sub EscribeRecurso()
    End Sub
    Public Overridable Sub LeeRecurso()
    End Sub
    Public Overridable Sub CreaBDZalrera()
    End Sub
    Public Overridable Sub CreaEmpresa()
    End Sub
    Public Overridable Sub CreaUsuarioMaster()
    End Sub
    ''' <summary>
    ''' With no Return statement both functions yield False unless overridden.
    ''' </summary>
    Public Overridable Function ActualizaBarraHerramientas() As Boolean
    End Function
    Public Overridable Function LeeUsuario() As Boolean
    End Function
    Public Overridable Sub CreaProcedimientos()
    End Sub
    Public Overridable Sub CreaFunciones()
    End Sub
    Public Overridable Sub Idioma(ByVal strIdioma As String)
        ' Asignar valor a la propiedad idioma seleccionado
        IdiomaSeleccionado = Trim(strIdioma)
        ' Fichero de configuracion
        Dim ArchivoXml As New Zalrera.Datos.ArchivoXml(FicheroConfiguracion, True)
        'Guardar la idioma seleccionado
        ArchivoXml.Actualiza("Idioma", strIdioma)
        ' Tratamiento de recurso
        Dim idRecurso As System.Resources.ResourceReader
        ' Leer Recurso
        Try
            ' A missing or unreadable file shows an error and returns before LeeTexto, so no text
            ' is translated; the language is already saved in the configuration by then.
            idRecurso = New ResourceReader(FicheroRecursos)
            oIdioma = idRecurso
        Catch
            MessageBox.Show("Error en la lectura de los datos del fichero de recursos." + Microsoft.VisualBasic.ChrW(13) + Microsoft.VisualBasic.ChrW(10) + "Asegúrese de que el fichero de recursos existe.", "Recursos Dinámicos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' LeeTexto receives a fresh enumerator over the key/value pairs plus the Shared reader,
        ' and the reader is closed once it returns.
        LeeTexto(idRecurso.GetEnumerator, oIdioma)

        idRecurso.Close()
    End Sub
    ''' <summary>
    ''' Uses the same reader setup as Idioma but does not change the language; the Finally block
    ''' closes the reader even if menu processing throws.
    ''' </summary>
    Public Overridable Sub IdiomaMenu(ByRef NombreMenu As MainMenu)
        ' Tratamiento de recurso
        Dim idRecurso As System.Resources.ResourceReader
        ' Leer Recurso
        Try
            idRecurso = New ResourceReader(FicheroRecursos)
            oIdioma = idRecurso
        Catch
            MessageBox.Show("Error en la lectura de los datos del fichero de recursos." + Microsoft.VisualBasic.ChrW(13) + Microsoft.VisualBasic.ChrW(10) + "Asegúrese de que el fichero de recursos existe.", "Recursos Dinámicos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Try
            LeeTextoMenu(idRecurso.GetEnumerator, oIdioma, NombreMenu)
        Finally
            idRecurso.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Hook for inheriting forms to replace control texts using the resource key/value pairs; it
    ''' does nothing at this level.
    ''' </summary>
    Public Overridable Sub LeeTexto(ByVal Diccionario As IDictionaryEnumerator, ByRef Idioma As ResourceReader)
    End Sub
    ''' <summary>
    ''' Walks only the top-level items: each is registered, shown and translated, or hidden,
    ''' according to the stored access for idUsuario and CodigoPrograma. Submenus go to ItemMenu.
    ''' </summary>
    Public Overridable Sub LeeTextoMenu(ByVal Diccionario As IDictionaryEnumerator, ByRef Idioma As ResourceReader, ByRef NombreMenu As MainMenu)
        Dim ArchivoXml As New Zalrera.Datos.ArchivoXml(FicheroConfiguracion, True)
        Dim IdiomaAux As IDictionaryEnumerator
        Dim Conex As New Zalrera.Datos.Conexion

        ' A single enumerator is reused for every item, which is why it is Reset before each
        ' search.
        IdiomaAux = Idioma.GetEnumerator
        ' Leer propiedades
        For Each Item As MenuItem In NombreMenu.MenuItems

            ' Lookups use the item's text before translation, so options are stored under the
            ' untranslated captions. A result of 0 means the option is not stored yet; it is then
            ' recorded and the item is left visible and untranslated.
            If Conex.LeeOpcionMenu(idUsuario, CodigoPrograma, Item.Text, Conex.Desencripta(ArchivoXml.Lee("Servidor").Valor, "zalrera", 1)) = 0 Then
                Conex.GrabaOpcionMenu(idUsuario, CodigoPrograma, Item.Text, Conex.Desencripta(ArchivoXml.Lee("Servidor").Valor, "zalrera", 1))
            Else

                ' The server name is read from the configuration's "Servidor" entry and passed
                ' through Conex.Desencripta each time it is needed.
                If Conex.LeeAccesoMenu(idUsuario, CodigoPrograma, Item.Text, True, Conex.Desencripta(ArchivoXml.Lee("Servidor").Valor, "zalrera", 1)) = True Then
                    If Item.MenuItems.Count > 0 Then
                        ItemMenu(idUsuario, CodigoPrograma, Item, Conex.Desencripta(ArchivoXml.Lee("Servidor").Valor, "zalrera", 1))
                    End If
                    ' Without Reset the enumerator would be exhausted after the first item and
                    ' later items would never match a key. Both key and text are trimmed, and the
                    ' last matching key wins.
                    IdiomaAux.Reset()
                    While IdiomaAux.MoveNext
                        If Trim(Item.Text) = Trim(CStr(IdiomaAux.Key)) Then
                            Item.Text = Trim(CStr(IdiomaAux.Value))
                        End If
                    End While
                Else
                    ' Denied top-level items are both hidden and disabled, so keyboard shortcuts
                    ' cannot reach them either.
                    Item.Visible = False
                    Item.Enabled = False
                End If
            End If

        Next
    End Sub
    '/// Inicia la aplicación
    Public Overridable Function Inicia() As Boolean
        ' "es" is the base language, and no resource file is read for it. Any other code, for
        ' example "en", loads "zalrera_en.resources".
        If Not IdiomaSeleccionado = "es" Then Idioma(IdiomaSeleccionado)
        ' Set again after Idioma so that "es" also gets a name in the same pattern, for example
        ' "zalrera_es.resources". The function has no Return, so callers always get False.
        FicheroRecursos = "zalrera_" + IdiomaSeleccionado + ".resources"
    End Function
    '/// Actualizar asociaciones
    Public Sub ActualizaFormulario()
    End Sub
    ''' <summary>
    ''' Called by the Tabla and TablaNavegacion setters whenever the bound table changes.
    ''' </summary>
    Public Overridable Sub ActualizaEnlaces()
    End Sub
    Public Overridable Sub Formulario()
    End Sub
    '/// Generación de menus
    Public Overridable Sub MenuFormulario()
    End Sub
    Public Overridable Sub BarraStadoFormulario()
    End Sub
    Public Overridable Sub BarraHerramientasFormulario()
    End Sub
    Public Overridable Sub Comienzo()
    End Sub
    Public Overridable Sub ClaseFormulario_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub
    ''' <summary>
    ''' Tipo 0 counts the user's notices with the connection string given and, if any exist, calls
    ''' itself with Tipo 1, which shows Formulario modally. Any other Tipo does nothing.
    ''' </summary>
    Public Overridable Sub Avisos(ByVal Tipo As Integer, ByVal CadenaConexion As String, ByVal Formulario As Form)
        Select Case Tipo
            Case 0 'Leer Avisos
                Dim Sql As New Zalrera.Datos.Existe
                Try
                    ' A database error is shown as a message box, and the notice form is then not
                    ' opened.
                    If Sql.LeeAvisos(CadenaConexion, idUsuario) > 0 Then
                        Avisos(1, "", Formulario)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                Finally
                    Sql = Nothing
                End Try
            Case 1 'Visualizar Avisos
                Formulario.ShowDialog()
        End Select
    End Sub
    Private Sub Salir(ByVal s As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Recurses through submenu levels. Items that have children are only descended into and are
    ''' never checked themselves. Leaf items are recorded when unseen, kept when access is granted,
    ''' and hidden otherwise. Here only Visible is changed, and no text is translated.
    ''' </summary>
    Private Sub ItemMenu(ByVal idUsuario As Integer, ByVal idPrograma As Integer, ByRef NombreItem As MenuItem, ByVal Servidor As String)
        Dim Item As MenuItem
        Dim Conex As New Zalrera.Datos.Conexion

        For Each Item In NombreItem.MenuItems
            If Item.MenuItems.Count > 0 Then

                ItemMenu(idUsuario, idPrograma, Item, Servidor)
            Else
                If Conex.LeeOpcionMenu(idUsuario, idPrograma, Item.Text, Servidor) = 0 Then
                    Conex.GrabaOpcionMenu(idUsuario, idPrograma, Item.Text, Servidor)
                ElseIf Conex.LeeAccesoMenu(idUsuario, idPrograma, Item.Text, True, Servidor) = True Then

                Else
                    Item.Visible = False
                End If


            End If
        Next
    End Sub
    Private Sub TimerIco_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerIco.Tick
        ' The previous icon is captured before being replaced and disposed afterwards, so each
        ' tick releases the handle of the icon it swaps out.
        Dim IconoAnterior As Icon = IconoG.Icon
        If T = False Then

            ' Both branches load the same file from the startup folder; T only alternates on each
            ' tick.
            IconoG.Icon = New Icon(System.Windows.Forms.Application.StartupPath + "\zalrera.ico")
            T = True
        Else
            IconoG.Icon = New Icon(System.Windows.Forms.Application.StartupPath + "\zalrera.ico")
            T = False
        End If
        If IconoAnterior IsNot Nothing Then IconoAnterior.Dispose()
        ' Turning the timer off and on again restarts its interval from this moment.
        TimerIco.Enabled = False
        TimerIco.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes every registered form except this one, one per pass, until Formularios holds a single
    ''' entry. Entries are keyed by window handle, as added on Load.
    ''' </summary>
    Public Sub CerrarFormularios()

        ' This local shadows the Shared field of the same name. It keeps the last form picked
        ' across passes, so when a pass finds no new candidate, the repeat check below ends the
        ' method.
        Dim oFomularioMDI As Form = Nothing
        Dim Control As Boolean = True
        Dim pRef As IntPtr
        Dim lRef As Long
        Dim Cerrados As New System.Collections.ArrayList

        Do

            ' With only this form, or nothing, registered there is nothing to close.
            If Formularios.Count <= 1 Then Exit Sub
            Dim MiEnumerador As System.Collections.IDictionaryEnumerator = Formularios.GetEnumerator
            While MiEnumerador.MoveNext

                pRef = CType(MiEnumerador.Key, IntPtr)
                lRef = CLng(pRef)
                ' Skips the calling form by comparing handles, and skips forms already asked to
                ' close.
                If Not pRef.ToInt64 = Me.HandleFormulario.ToInt64 AndAlso Not Cerrados.Contains(MiEnumerador.Value) Then
                    Dim Frm As Form = MiEnumerador.Entry.Value
                    oFomularioMDI = Frm
                    Exit While
                End If

            End While

            ' A form whose close was cancelled, or that stays registered, is tried only once.
            If Not IsNothing(oFomularioMDI) Then
                ' A form whose close was cancelled, or that stays registered, is tried only once.
                If Cerrados.Contains(oFomularioMDI) Then Exit Sub
                Cerrados.Add(oFomularioMDI)
                oFomularioMDI.Close()
            End If

            ' The loop ends as soon as closed forms have left the table and only one entry
            ' remains.
            If Formularios.Count = 1 Then Control = False

        Loop While Control

    End Sub

    Private Sub FadeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FadeTimer.Tick
    End Sub
    Private Sub FadeIn(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    '/// Salida del formulario
    Public Overridable Function SalirFormulario() As Boolean
        Return True
    End Function
    Private Sub FadeOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
    End Sub

#End Region

    ''' <summary>
    ''' Load runs the resource hooks, language setup and menu generation before registering the
    ''' form, so overrides run before the form becomes visible to CerrarFormularios.
    ''' </summary>
    Private Sub ClaseFormulario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LeeRecurso()
        Inicia()
        EscribeRecurso()
        MenuFormulario()
        ' Checking first avoids the exception Hashtable.Add raises for a duplicate handle key if
        ' Load runs again for the same window.
        If Formularios.ContainsKey(Me.HandleFormulario) = False Then
            Formularios.Add(Me.HandleFormulario, Me)
        End If
    End Sub

    '///Colocar numeros con decimales
    Public Function Cuadra(ByVal Numero As String, Optional ByVal Decimales As Integer = 4) As String
        ' Keeps the integer part and at most Decimales digits after the separator, always writing
        ' a comma. For example, "12,3456789" with 4 gives "12,3456", and "7" gives "7". The string
        ' is converted to a number by Fix, so the input must be parseable in the current culture.
        Dim Decima As String = ""
        Dim Entera As String = ""
        ' Paso 2 : Extrae los enteros
        Entera = Fix(Numero)
        ' Fix drops the sign of values between -1 and 0, so "-0,5" would otherwise come out as
        ' "0,5"; restoring "-0" keeps the sign.
        If Entera = "0" AndAlso Numero.StartsWith("-") Then Entera = "-0"
        ' Paso 3 : Extrae decimales 
        If (Len(Numero) - Len(Entera)) <> 0 Then
            ' Takes everything after the integer digits minus one character, the separator. For
            ' "-0,5", 4 - 2 - 1 = 1 character gives "5".
            Decima = Strings.Right(Numero, (Len(Numero) - Len(Entera)) - 1)
        End If
        ' Paso 4: Si tiene mas decimales de los indicados los corta
        If Len(Decima) > Decimales Then
            ' Digits are cut rather than rounded: "1,23456" with 4 gives "1,2345".
            Decima = Strings.Left(Decima, Decimales)
        End If

        If Decima = "" Then Return Entera
        Return Entera + "," + Decima

    End Function
    ''' <summary>
    ''' Rejects empty, short (fewer than 7 characters) or non-numeric input with a message box and
    ''' an empty result. Otherwise it returns the letter alone, or the digits followed by it.
    ''' </summary>
    Public Function Calcular_NIF(ByVal dni As String, ByVal retornoLetra As Boolean) As String
        Dim letra As String = ""

        If dni = "" Then
            MsgBox("No se ha introducido datos", MsgBoxStyle.Information)
            Return ""
        ElseIf Len(dni) < 7 Then
            MsgBox("No se puede calcular el NIF porque faltan dígitos", MsgBoxStyle.Information)
            Return ""
        ElseIf Not IsNumeric(dni) Then
            MsgBox("El dato introducido no es numérico", MsgBoxStyle.Information)
            Return ""
        Else
            ' The letter comes from the number's remainder modulo 23. For example, 12345678 leaves
            ' 14 and gives "Z", so the full result is "12345678Z".
            Select Case CInt(Val(dni) Mod 23)
                Case 0
                    letra = "T"
                Case 1
                    letra = "R"
                Case 2
                    letra = "W"
                Case 3
                    letra = "A"
                Case 4
                    letra = "G"
                Case 5
                    letra = "M"
                Case 6
                    letra = "Y"
                Case 7
                    letra = "F"
                Case 8
                    letra = "P"
                Case 9
                    letra = "D"
                Case 10
                    letra = "X"
                Case 11
                    letra = "B"
                Case 12
                    letra = "N"
                Case 13
                    letra = "J"
                Case 14
                    letra = "Z"
                Case 15
                    letra = "S"
                Case 16
                    letra = "Q"
                Case 17
                    letra = "V"
                Case 18
                    letra = "H"
                Case 19
                    letra = "L"
                Case 20
                    letra = "C"
                Case 21
                    letra = "K"
                Case 22
                    letra = "E"
            End Select
            If retornoLetra Then Return letra
            Return dni & letra
        End If
    End Function

#Region " Resize Form "

    ''' <summary>
    ''' The resize handlers pass the form itself, so BeginResize and EndResize bracket each
    ''' interactive drag.
    ''' </summary>
    Private Sub ClaseFormulario_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        BeginResize(CType(sender, Form))
    End Sub
    Private Sub ClaseFormulario_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        EndResize(CType(sender, Form))
    End Sub
    ''' <summary>
    ''' Remembers the size when the drag starts and suspends layout, so EndResize can work out the
    ''' ratio against it.
    ''' </summary>
    Public Sub BeginResize(ByRef Frm As Form)
        SizeAux = New SizeF(Frm.Width, Frm.Height)
        Frm.SuspendLayout()
    End Sub
    Public Sub EndResize(ByRef Frm As Form)
        Dim WidthOriginal As Single = SizeAux.Width
        Dim HeightOriginal As Single = SizeAux.Height
        ' Ratios of new to original size: dragging from 400x300 to 600x450 gives 1.5 by 1.5.
        SizeAux.Height = Frm.Height / SizeAux.Height
        SizeAux.Width = Frm.Width / SizeAux.Width
        ' The form is put back to its original size before Scale. Otherwise the 1.5 factor would
        ' apply to the already enlarged 600x450 and give 900x675.
        Frm.Height = HeightOriginal
        Frm.Width = WidthOriginal
        ' Scale resizes and repositions the form and all child controls by the ratios, but does
        ' not change font sizes. Fonts are then scaled by the height ratio alone.
        Frm.Scale(SizeAux)
        'Redimensionar la fuente general de los controles
        RedimensionaFuente(Frm, SizeAux.Width, SizeAux.Height)
        'Redimensionar Tamaño Controles
        Redimensiona(Frm, 1, 1)
        Frm.ResumeLayout()
    End Sub
    ''' <summary>
    ''' EndResize calls this with 1 and 1, which keeps each size and position and rebuilds every
    ''' font at the same point size throughout the tree.
    ''' </summary>
    Private Sub Redimensiona(ByVal Control As Control, ByVal XProp As Single, ByVal YProp As Single)
        Control.Size = New Size(Control.Size.Width * XProp, Control.Size.Height * YProp)
        Control.Location = New Point(Control.Location.X * XProp, Control.Location.Y * YProp)
        Control.Font = New Font(Control.Font.OriginalFontName, Control.Font.Size * XProp, Control.Font.Style, GraphicsUnit.Point)
        If Control.Controls.Count >= 1 Then
            For Each Ctr As Control In Control.Controls
                Redimensiona(Ctr, XProp, YProp)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Scales fonts by the height ratio only. Controls that merely inherit their parent's font are
    ''' skipped, since they follow the parent's new font automatically. Exceptions are ignored, so
    ''' one control does not stop the walk.
    ''' </summary>
    Private Sub RedimensionaFuente(ByVal Control As Control, ByVal XProp As Single, ByVal YProp As Single)
        Dim Fuente As Control
        Dim Resolucion As Single = YProp
        Try
            ' For a Form, OrElse stops before reading Parent. For other controls, a reference
            ' comparison tells whether the font was set explicitly on the control.
            If TypeOf Control Is Form OrElse Control.Font IsNot Control.Parent.Font Then
                Control.Font = New Font(Control.Font.OriginalFontName, Control.Font.Size * Resolucion, Control.Font.Style, GraphicsUnit.Point)
            End If
        Catch ex As Exception

        End Try
        For Each Fuente In Control.Controls
            If Fuente.Controls.Count >= 1 Then
                RedimensionaFuente(Fuente, XProp, YProp)
            Else
                Try
                    ' Leaf controls are scaled only when they hold their own font object;
                    ' containers are handled by the recursive call, which checks them against
                    ' their own parent.
                    If Fuente.Font IsNot Control.Font Then
                        Fuente.Font = New Font(Fuente.Font.OriginalFontName, Fuente.Font.Size * Resolucion, Fuente.Font.Style, GraphicsUnit.Point)
                    End If
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
