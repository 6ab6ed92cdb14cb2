Imports System.ComponentModel

Namespace IU

    ''' <summary>
    ''' Data form base. It adds the four-argument constructor and its own ClaseFormulario name.
    ''' </summary>
    Public Class FormularioDatosBase
        Inherits Zalrera.IU.FormularioInicio

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' The file names and the language go to shared members of ClaseFormulario, so they change
        ''' the setting for every form, not only this one.
        ''' </summary>
        Public Sub New(ByVal NombrePrograma As String, ByVal FicheroConfiguracion As String, ByVal FicheroRecursos As String, ByVal IdiomaSeleccionado As String)
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()
            Me.NombrePrograma = NombrePrograma
            Zalrera.IU.ClaseFormulario.FicheroConfiguracion = FicheroConfiguracion 'Visible on configuration file 
            Zalrera.IU.ClaseFormulario.FicheroRecursos = FicheroRecursos 'Visible on configuration file 
            Zalrera.IU.ClaseFormulario.IdiomaSeleccionado = IdiomaSeleccionado
        End Sub

        <DefaultValue(""), _
         Category("ZalreRa"), _
         Description("Clase de Formulario del que Hereda ")> _
         Public Overrides ReadOnly Property ClaseFormulario() As String
            Get
                Return "FormularioDatosInicio"
            End Get
        End Property



        Private strVersion As String = ""


    End Class
End Namespace
