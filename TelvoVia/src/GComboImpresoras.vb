Imports System.ComponentModel
Imports System.Drawing.Printing

''' <summary>
''' ComboBox with the printers installed on the machine (the shape of Zalrera's GComboEmpresaBase:
''' an overridable Lee fills the items), showing ToolTipTex when the pointer passes over it.
''' </summary>
Public Class GComboImpresoras
    Inherits System.Windows.Forms.ComboBox

    Private ToolTip As New System.Windows.Forms.ToolTip
    Private cMiToolT As String

    Public Sub New()
        MyBase.New()
        Lee()
    End Sub

    <Category("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> _
    Public Property ToolTipTex() As String
        Get
            Return cMiToolT
        End Get
        Set(ByVal Value As String)
            cMiToolT = Value
        End Set
    End Property

    '---------------------------------------------------------------------------------------------------------------
    '   NOMBRE: Lee()
    '   OBJETIVO:   Lee las impresoras instaladas
    '---------------------------------------------------------------------------------------------------------------
    Overridable Sub Lee()
        Items.Clear()
        For Each Impresora As String In PrinterSettings.InstalledPrinters
            Items.Add(Impresora)
        Next
    End Sub

    Private Sub GComboImpresoras_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        ToolTip.SetToolTip(Me, ToolTipTex)
    End Sub

End Class
