Imports System.ComponentModel

''' <summary>
''' Label that shows ToolTipTex when the pointer passes over it (the GBoton pattern of Zalrera).
''' </summary>
Public Class Glabel
    Inherits System.Windows.Forms.Label

    Private ToolTip As New System.Windows.Forms.ToolTip
    Private cMiToolT As String

    <Category("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> _
    Public Property ToolTipTex() As String
        Get
            Return cMiToolT
        End Get
        Set(ByVal Value As String)
            cMiToolT = Value
        End Set
    End Property

    Private Sub Glabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        ToolTip.SetToolTip(Me, ToolTipTex)
    End Sub

End Class
