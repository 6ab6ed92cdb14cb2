Imports Zalrera.Datos

Imports System.ComponentModel
Imports Zalrera.IU
Namespace IU
    Public Class FormularioPrincipalMdi
        Inherits Zalrera.IU.FormularioPrincipalBase

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub


        <DefaultValue(""), _
         Category("ZalreRa"), _
         Description("Clase de Formulario del que Hereda ")> Public Overrides ReadOnly Property ClaseFormulario() As String
            Get
                Return "FormularioPrincipalBase"
            End Get
        End Property

        ''' <summary>
        ''' Has no body, so it returns False unless overridden.
        ''' </summary>
        Overridable Function CargaNotas() As Boolean

        End Function

        ''' <summary>
        ''' Hace preguntas evitar perder datos al salir
        ''' </summary>
        ''' <remarks>False no se sale, true si se sale</remarks>
        Public Overrides Function SalirFormulario() As Boolean
            ' Always True, so closing this form is never cancelled unless a derived class
            ' overrides this.
            Return True
        End Function

        ''' <summary>
        ''' Hace preguntas evitar perder datos al salir
        ''' </summary>
        Public Overrides Sub ClaseFormulario_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            ' Unlike FormularioDatos, this handler does not remove the form from Formularios.
            If SalirFormulario() = False Then
                e.Cancel = True
            End If

        End Sub

        ''' <summary>
        ''' Empty, so setting MenuGFormulario to True builds no menu for this form.
        ''' </summary>
        Public Overrides Sub MenuFormulario()
        End Sub

    End Class
End Namespace
