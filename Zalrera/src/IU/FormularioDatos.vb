' Provides a base data form that registers itself in the shared Formularios collection when it
' loads and removes itself when it closes. The key is HandleFormulario. On load, Comienzo runs
' first. Registration and MenuFormulario happen only if Inicia returns True. On close, a
' registered form calls SalirFormulario, and a False result cancels the close.
Imports System.ComponentModel

Namespace IU
    Public Class FormularioDatos
        Inherits Zalrera.IU.FormularioInicio

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' Sets the program name on this instance and assigns the configuration file, resource file
        ''' and language through the ClaseFormulario type, not through Me.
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

        <Description("Clase de Formulario del que Hereda "), DefaultValue(""), Category("ZalreRa")> _
        Public Overrides ReadOnly Property ClaseFormulario() As String
            Get
                Return "FormularioDatosBase"
            End Get
        End Property


        Private strVersion As String = ""

        ''' <summary>
        ''' If Inicia returns False, the form stays out of Formularios and gets no menu, and the
        ''' Closing handler will later let it close without asking SalirFormulario.
        ''' </summary>
        Private Sub FormularioDatos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Comienzo()
            If Inicia() Then
                ' The ContainsKey check keeps a second load with the same handle from throwing on
                ' a duplicate key.
                If Zalrera.IU.ClaseFormulario.Formularios.ContainsKey(HandleFormulario) Then
                Else
                    Zalrera.IU.ClaseFormulario.Formularios.Add(HandleFormulario, Me)
                End If
                MenuFormulario()
            End If
        End Sub

        ''' <summary>
        ''' The entry stays in Formularios when the close is cancelled, so the form remains
        ''' registered while it stays open.
        ''' </summary>
        Public Overrides Sub ClaseFormulario_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            If Zalrera.IU.ClaseFormulario.Formularios.ContainsKey(HandleFormulario) Then


                ' si esta abierto comprobar el salir si no esta abierto no hace falta.
                If SalirFormulario() = False Then
                    e.Cancel = True

                Else
                    Zalrera.IU.ClaseFormulario.Formularios.Remove(HandleFormulario)
                End If

            End If
        End Sub

        ''' <summary>
        ''' The form is half transparent while it is being resized, and ResizeEnd restores full
        ''' opacity.
        ''' </summary>
        Private Sub FormularioDatos_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
            Me.Opacity = 0.5
        End Sub

        Private Sub FormularioDatos_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
            Me.Opacity = 1
        End Sub
    End Class
End Namespace
