Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Threading
Namespace IU

    Public Class GBoton

        '---------------------------------------------------------------------------------------------------------------
        '   NOMBRE: Constructores y descontructores
        '   OBJETIVO: Creacion y liberación del control
        '---------------------------------------------------------------------------------------------------------------
        '   Creación del control:
        Public Sub New()
            MyBase.New()

            'El Diseñador de componentes requiere esta llamada.
            InitializeComponent()

            'Agregar cualquier inicialización después de la llamada a InitializeComponent()

        End Sub

        ''' <summary>
        ''' Owned by this control, so each GBoton has its own ToolTip instance, and it receives its
        ''' text only in the MouseEnter handler.
        ''' </summary>
        Private ToolTip As New System.Windows.Forms.ToolTip
        Private cMiToolT As String

        ''' <summary>
        ''' Language code, "es" unless changed; it can be read both as this public field and through
        ''' Idioma, which reads and writes the same value.
        ''' </summary>
        Public strIdioma As String = "es"
        Private oReferenciaCultural As System.Globalization.CultureInfo

#Region " Propiedades "
        <Category("ZalreRa"), Description("Idioma seleccionado ")> Public Property Idioma() As String
            Get

                Return strIdioma
            End Get
            Set(ByVal Value As String)
                strIdioma = Value
            End Set
        End Property
        '   Exponer:  ToolTipText
        <Category("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> Public Property ToolTipTex() As String
            Get
                Return cMiToolT
            End Get

            Set(ByVal Value As String)
                cMiToolT = Value
            End Set
        End Property
        '   Exponer:  Copyright
        <Description("Copyright "), Category("ZalreRa")> Public ReadOnly Property CopyRight() As String
            Get
                Return "ZalreRa"
            End Get
        End Property
        '   Exponer:  Versión del programa 
        <Category("ZalreRa"), DefaultValue(""), Description("Versión del programa ")> Public ReadOnly Property Version() As String
            Get
                Dim Entrono As New Entorno
                ' Reports the version of the assembly that contains this control, which can differ
                ' from the executable's version when the control lives in a separate library.
                Return Assembly.GetExecutingAssembly.GetName.Version.ToString()
            End Get
        End Property


        '   Exponer:  Nombre de la clase padre. 
        <Category("ZalreRa"), DefaultValue(""), Description("Clase padre Hereda ")> Public ReadOnly Property ClasePadre() As String
            Get
                Return "GBoton"
            End Get
        End Property
#End Region

#Region " Mensajes para el usuario "
        ''' <summary>
        ''' Runs on every mouse entry and registers the current ToolTipTex again, so text assigned
        ''' after construction, or changed later, still shows on the next hover.
        ''' </summary>
        Private Sub GTextBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
            ToolTip.SetToolTip(Me, ToolTipTex)
        End Sub

#End Region


#Region " Entorno "
        ''' <summary>
        ''' Helper exposing environment facts as read-only properties; each call queries
        ''' Environment, FileVersionInfo or Process afresh, so no value is cached between calls.
        ''' </summary>
        Public Class Entorno

            ' Versión del programa actual:
            Public ReadOnly Property Version() As String
                Get
                    ' Environment.Version is the version of the common language runtime, not of
                    ' this program or its assembly.
                    Return Environment.Version.ToString()
                End Get
            End Property
            ' Usuario del programa
            Public ReadOnly Property Usuario() As String
                Get
                    Return Environment.UserName
                End Get
            End Property
            ' Nombre de Dominio usuario
            Public ReadOnly Property Dominio() As String
                Get
                    Return Environment.UserDomainName
                End Get
            End Property
            ' Directorio inicial del programa
            Public ReadOnly Property DirInicio() As String
                Get
                    Return Environment.CurrentDirectory
                End Get
            End Property
            ' Versión del Sistema Operativo
            Public ReadOnly Property VerSO() As String
                Get
                    Return Environment.OSVersion.ToString()
                End Get
            End Property
            ' Máquina
            Public ReadOnly Property Maquina() As String
                Get
                    Return Environment.MachineName
                End Get
            End Property
            ' Versión de un fichero
            Default Public ReadOnly Property VersionMajor(ByVal Path As String) As Integer
                Get
                    ' As the default property, an instance can be indexed directly, so
                    ' entorno("x.dll") yields that file's major version;
                    ' FileVersionInfo.GetVersionInfo throws FileNotFoundException when the path
                    ' does not exist.
                    Return FileVersionInfo.GetVersionInfo(Path).FileMajorPart
                End Get
            End Property
            '   Version menor
            Public ReadOnly Property VersionMinor(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FileMinorPart
                End Get
            End Property
            '   Build "Credencial"
            Public ReadOnly Property VersionBuild(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FileBuildPart
                End Get
            End Property
            '   Privado
            Public ReadOnly Property VersionPrivate(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FilePrivatePart
                End Get
            End Property

            Public ReadOnly Property VersionFichero(ByVal Path As String) As String
                Get
                    ' Returns the whole file-version text, whereas the four properties above
                    ' return its major, minor, build and private parts as separate integers.
                    Return FileVersionInfo.GetVersionInfo(Path).FileVersion()
                End Get
            End Property

            Public Function NombreExe() As String
                ' Nombre del programa actual:
                Dim dominio As AppDomain = Thread.GetDomain()
                Dim assemblyArray() As [Assembly] = dominio.GetAssemblies()
                Dim mainAssembly As [Assembly] = Nothing
                ' ProcessName omits the file extension, so a program started as app.exe yields
                ' app.
                Return Process.GetCurrentProcess().ProcessName

            End Function
        End Class
#End Region

    End Class

End Namespace
