Imports Zalrera.Datos
Imports System.ComponentModel
Imports Zalrera.IU

Namespace IU

    Public Class FormularioPrincipal
        Inherits Zalrera.IU.FormularioPrincipalBase

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub

        <Description("Clase de Formulario del que Hereda "), DefaultValue(""), Category("ZalreRa")> _
         Public Overrides ReadOnly Property ClaseFormulario() As String
            Get
                Return "FormularioPrincipalBase"
            End Get
        End Property

        ''' <summary>
        ''' Always True, so Closing never cancels. Override it and return False to keep the window
        ''' open.
        ''' </summary>
        Public Overrides Function SalirFormulario() As Boolean
            Return True
            ' Sobrecargados en el formulario principal, tanto el mdi como el que no lo es

        End Function

        ''' <summary>
        ''' The main form is not removed from Formularios here, whatever SalirFormulario returns.
        ''' </summary>
        Public Overrides Sub ClaseFormulario_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            If SalirFormulario() = False Then
                e.Cancel = True
            End If
        End Sub

    End Class
End Namespace
