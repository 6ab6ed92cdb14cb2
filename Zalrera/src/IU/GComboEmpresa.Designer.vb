Imports System.Windows.Forms

Namespace IU

    Partial Class GComboEmpresa
        Inherits GComboEmpresaBase

        'Libera los recursos
        Protected Overloads Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Requerido por el Diseñador de Windows Forms
        Private components As System.ComponentModel.IContainer


        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            '
            'GComboEmpresa
            '
            Me.ToolTipTex = "Empresa Actual"
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Lee()

        End Sub

    End Class

End Namespace
