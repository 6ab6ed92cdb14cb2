Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System

Namespace IU

    ''' <summary>
    ''' MainMenu subclass with a components container managed by the designer and released in
    ''' Dispose.
    ''' </summary>
    Public Class MainMenuG
        Inherits System.Windows.Forms.MainMenu

#Region " Código generado por el Diseñador de componentes "

        Public Sub New()
            MyBase.New()

            'El Diseñador de componentes requiere esta llamada.
            InitializeComponent()

        End Sub

        'UserControl reemplaza a Dispose para limpiar la lista de componentes.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Requerido por el Diseñador de Windows Forms
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' MainMenu1 is a second menu created inside this one, not this instance itself.
        ''' </summary>
        Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

        'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
        'Se puede modificar usando el Diseñador de Windows Forms.
        'No lo modifique con el editor de código.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Me.MainMenu1 = New System.Windows.Forms.MainMenu
        End Sub

#End Region

    End Class

End Namespace
