Imports System.ComponentModel
Imports Zalrera.Datos

Namespace IU

    ''' <summary>
    ''' Base of the main window, which the designer makes an MDI container.
    ''' FormularioPrincipalBase_IniciaLoad sets up configuration, resources, language, menu and
    ''' toolbar.
    ''' </summary>
    Public Class FormularioPrincipalBase
        Inherits Zalrera.IU.FormularioInicio

#Region "Constructor ZalreRa"

        Public Sub New()

            'Add any initialization after the InitializeComponent() call
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()


            'Recupera el nombre del Exe
            Dim arrArgs() As String
            Dim stringArgs As String = ""
            Dim intArgNum As Integer
            ' Get the command line arguments.
            arrArgs = System.Environment.GetCommandLineArgs

            ' Read all arguments from the array and append them
            ' to the string.
            For intArgNum = LBound(arrArgs) To UBound(arrArgs)
                ' Each line reads index, ": ", argument, CRLF. Index 0 is the program itself.
                stringArgs = stringArgs & intArgNum & ": " & _
                   arrArgs(intArgNum) & vbCrLf
            Next


        End Sub

#End Region


        ''' <summary>
        ''' The getter always returns the version of the assembly holding this code, which need not
        ''' be the executable. The setter only stores strVersion.
        ''' </summary>
        <Description("Versión del programa "), DefaultValue(""), Category("ZalreRa")> _
        Public Property Version() As String
            Get
                Dim Ent As New Datos.Entorno

                Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
            End Get
            Set(ByVal Value As String)
                strVersion = Value
            End Set
        End Property


#Region "Propiedades Formulario"

        Private bolLogin As Boolean = False
        Private bolConexionInternet As Boolean = False
        Private strVersion As String = ""
        Private IconPrograma As System.Drawing.Icon
        Public clColorFondo As System.Drawing.Color = System.Drawing.Color.White
        Private blnMenuGFormulario As Boolean = False
        Private strNumeroSerie As String = Nothing
        Private strNumeroSerieHD As String = ""

        <DefaultValue(""), _
    Category("ZalreRa"), _
    Description("Número de serie del programa ")> Public Property NumeroSerie() As String
            Get
                NumeroSerie = strNumeroSerie
            End Get
            Set(ByVal Value As String)
                strNumeroSerie = Value
            End Set
        End Property

        ''' <summary>
        ''' Computed on every read by a new Datos.NumeroSerie, with no cached value.
        ''' </summary>
        <DefaultValue("C"), _
        Category("ZalreRa"), _
        Description("Número de serie del disco duro ")> _
        Public ReadOnly Property NumeroSerieHD() As String
            Get
                Dim Nser As New Datos.NumeroSerie
                NumeroSerieHD = Nser.NSerie("")
            End Get
        End Property

        <DefaultValue(""), _
        Category("ZalreRa"), _
        Description("Icono del programa")> _
        Public Property IconoPrograma() As System.Drawing.Icon
            Get
                Return IconPrograma
            End Get
            Set(ByVal Value As System.Drawing.Icon)
                IconPrograma = Value
            End Set
        End Property


        <Description("Color de Fondo, formulario MDI "), _
        DefaultValue(""), _
        Category("ZalreRa")> _
        Public Property ColorFondo() As System.Drawing.Color
            Get
                Return clColorFondo
            End Get
            Set(ByVal Value As System.Drawing.Color)
                clColorFondo = Value
            End Set
        End Property

        <Description("Si se tiene conexión a internet "), _
         Category("ZalreRa"), _
         DefaultValue("")> _
        Public Property ConexionInternete() As Boolean
            Get
                Return bolConexionInternet
            End Get
            Set(ByVal Value As Boolean)
                bolConexionInternet = Value
            End Set
        End Property

        <DefaultValue(""), _
        Category("ZalreRa"), _
        Description("Clase de Formulario del que Hereda ")> Public Overrides ReadOnly Property ClaseFormulario() As String
            Get
                Return "FormularioPrincipal"
            End Get
        End Property

#End Region


        <Description("Si se inicia con el formulario Login "), _
        DefaultValue(False), Category("ZalreRa")> Public Property Login() As Boolean
            Get
                Return bolLogin
            End Get
            Set(ByVal Value As Boolean)
                bolLogin = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting True calls MenuFormulario at once, even when the designer sets it. Setting False
        ''' leaves an existing menu as it is.
        ''' </summary>
        <DefaultValue(False), _
        Category("ZalreRa"), _
        Description("Si se inicia el formulario con menú ")> _
         Public Property MenuGFormulario() As Boolean
            Get
                MenuGFormulario = blnMenuGFormulario
            End Get
            Set(ByVal Value As Boolean)
                blnMenuGFormulario = Value
                If Value Then
                    MenuFormulario()
                End If
            End Set
        End Property


#Region "Sobrecargado de Métodos de Clase"

        ''' <summary>
        ''' Formulario login
        ''' </summary>
        ''' <remarks>Debe estar sobrecargado a la clase del programa "FormularioLogin"</remarks>
        Public Overridable Sub FormularioLogin()
        End Sub

        Public Overridable Sub FormularioSplash()
        End Sub
        ''' <summary>
        ''' Cuando hay cambio de versión
        ''' Sobrecarga para discriminar.
        ''' </summary>
        Public Overridable Sub ActualizaVersion()

        End Sub


        ''' <summary>
        ''' Se muestra el navegador ya situado en la ventana
        ''' </summary>
        ''' <remarks>Debe estar sobrecargado a la clase del programa "VentanaNavegador"</remarks>
        Public Overridable Sub VentanaNavegador(Optional ByVal Pagina As String = "")
        End Sub

        Public Overridable Sub CerrarAplicacion()
        End Sub
        ''' <summary>
        ''' BotonNuevo takes the result of CompruebaEmpresas for this server. Overrides that skip
        ''' the base call skip this too.
        ''' </summary>
        Public Overridable Sub ControlaEmpresas(ByVal Servidor As String)
            Dim Cn As New Datos.Conexion
            BotonNuevo = Cn.CompruebaEmpresas(Servidor)
        End Sub
#End Region
        ''' <summary>
        ''' Cambio de color de fondo al de la propiedad
        ''' </summary>
        Private Sub FondoMdi()
            '''''''''''''''
            ' Color de fondo
            '''''''''''''''
            Dim ctl As Control
            ' Only an MdiClient passes DirectCast. Every other control throws InvalidCastException
            ' and is skipped. ctlMDI stays Nothing if no MdiClient exists.
            For Each ctl In Me.Controls

                Try
                    ctlMDI = DirectCast(ctl, MdiClient)
                    ctlMDI.BackColor = Me.ColorFondo

                Catch excpt As InvalidCastException

                End Try
            Next
        End Sub

        Private ctlMDI As MdiClient
        ''' <summary>
        ''' ctlMDI must already be set by FondoMdi. The filled area leaves 100 pixels at the right
        ''' and bottom, so an 800x600 client gets a 700x500 rectangle.
        ''' </summary>
        Private Sub PintaFondoMdi(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
            Dim Vista As New RectangleF(0, 0, Me.ctlMDI.Width, Me.ctlMDI.Height)
            Dim BackBrush As New Drawing2D.LinearGradientBrush( _
                   Vista, Color.White, Color.White, _
                Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(BackBrush, New RectangleF(0, 0, Me.ctlMDI.Width - 100, Me.ctlMDI.Height - 100))
        End Sub

        Public Overridable Sub BorraBarraEstado(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub

        Public Sub BorraBarraEstado()

        End Sub


        ''' <summary>
        ''' Load only calls Comienzo. The rest of the setup is in
        ''' FormularioPrincipalBase_IniciaLoad, which Load does not call.
        ''' </summary>
        Public Overridable Sub FormularioPrincipalBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Comienzo()
        End Sub

        ''' <summary>
        ''' Order matters here. Resources are read before Inicia and written after it, the form is
        ''' registered before the login is shown, and the language is applied only after Idioma has
        ''' been read from the configuration.
        ''' </summary>
        Public Overridable Sub FormularioPrincipalBase_IniciaLoad()

            Dim Grupo As String
            Dim intModulo As CodigoAplicacion
            'Hagase cargo del Formulario MDI
            Dim Archi As ArchivoXml, Servidor As String, strVersion As String
            ''''''''''''''''''
            ' Configuration file
            ''''''''''''''''''
            Dim strArchConfiguración As String = ""
            Try


                Dim Ent As New Datos.Entorno
                strArchConfiguración = Ent.NombreExe & ".config" 'Recupera el nombre del config
            Catch ex As Exception
                MessageBox.Show("Objeto entorno " & ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' The name is cut at the first dot before ".config" is added. "Programa.exe.config"
            ' becomes "Programa.config", and "Mi.App.exe.config" becomes "Mi.config". If Entorno
            ' failed, the name is empty and the result is ".config".
            If strArchConfiguración.IndexOf(".") > 0 Then strArchConfiguración = strArchConfiguración.Substring(0, strArchConfiguración.IndexOf("."))
            FicheroConfiguracion = strArchConfiguración & ".config" 'Visible on configuration file 
            ''''''''''''''''''''''''''''''''''''''''''''''''''
            'Cambio de Fondo de MDI
            '''''''''''''''''''''''''''''''''''''''''''''''''
            FondoMdi()
            '''''''''''''''''''
            'Lee los recursos
            '''''''''''''''''''
            LeeRecurso()
            Inicia()
            ''''''''''''''''''''''''''''''''''''
            'Escribe un fichero con el recurso
            ''''''''''''''''''''''''''''''''''''
            EscribeRecurso()

            '''''''''''''''''''''''''''''''''''
            'Añade el formulario a la colección
            If Formularios.ContainsKey(HandleFormulario) Then
            Else

                Formularios.Add(HandleFormulario, Me)

            End If

            ' The login form is shown after registration and before the server, version and
            ' language are read from the configuration.
            If Login Then
                'No hay más formularios se muestra el login.
                FormularioLogin()
            End If


            '''''''''''''''''''
            'Recupera la empresa y el ejercicio que se grabo
            ''''''''''''''''''''
            Archi = New ArchivoXml(FicheroConfiguracion, True)

            Servidor = Archi.Lee("Servidor").Valor 'El servidor para el que se hace la conexión

            strVersion = Trim(Archi.Lee("Version").Valor) 'Recupera la versión para configurar los programas, si existe.

            Try
                ' If reading Idioma fails, a message is shown and IdiomaSeleccionado keeps its
                ' earlier value.
                IdiomaSeleccionado = Archi.Lee("Idioma").Valor
                Archi.Dispose() 'Libera el recurso del fichero de configuración
                Archi = Nothing 'Borra el archivo de configuración utilizado

            Catch ex As Exception
                MessageBox.Show("Idioma " & ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try

            '''''''''''''''''''''''
            'Modulo
            If [Enum].IsDefined(GetType(CodigoAplicacion), NombrePrograma) Then

                ' CodigoPrograma changes only when NombrePrograma exactly matches a
                ' CodigoAplicacion member name, and IsDefined compares case-sensitively. intModulo
                ' supplies only the type for the converter.
                CodigoPrograma = CInt(ComponentModel.TypeDescriptor.GetConverter(intModulo).ConvertFrom(NombrePrograma))
            End If
            '''''''''''''
            'Idioma
            Idioma(IdiomaSeleccionado)

            'Menú del Formulario principal
            IdiomaMenu(Menu)
            '''''''''''''
            Grupo = NombrePrograma
            ' It's a Filename. We don't wish to use a file extension
            If Grupo.IndexOf(".") > 0 Then Grupo = Grupo.Substring(0, Grupo.IndexOf("."))
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Barra de herramientas del Formulario
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            BarraHerramientasFormulario()
            ActualizaBarraHerramientas()
            ''''''''''''''
            'Activa el menú
            Dim mne As New Zalrera.Logica.Menu
            mne.ActivaMenu(Menu)

        End Sub

        ''' <summary>
        ''' Actualiza la barra de estado del formulario
        ''' </summary>
        Public Overrides Sub BarraStadoFormulario()
            Dim Ent As New Entorno
            Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        End Sub

        ''' <summary>
        ''' This function has no Return, so it always yields False. The browser opens only when
        ''' Internet() is True, and the close box is disabled when BotonX is False.
        ''' </summary>
        Public Overrides Function Inicia() As Boolean
            'Si hay conexión se ejecuta la página web sobreescrito
            If Internet() Then
                VentanaNavegador()
            End If

            If Not BotonX Then
                DesactivarBotonX(Me.Handle)
            End If
        End Function

        Private Sub notifyIcon1_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles notifyIcon1.DoubleClick
            ' Restore the form and give it focus.
            If WindowState = FormWindowState.Minimized Then
                WindowState = FormWindowState.Normal
            End If
            Activate()
        End Sub


    End Class
End Namespace
