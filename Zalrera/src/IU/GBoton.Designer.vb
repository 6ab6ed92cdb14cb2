Imports System.Windows.Forms

Namespace IU

    Partial Class GBoton
        Inherits System.Windows.Forms.Button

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

        'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
        'Se puede modificar usando el Diseñador de Windows Forms.
        'No lo modifique con el editor de código.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            '
            'GBoton
            '
            Me.Cursor = System.Windows.Forms.Cursors.Hand
            Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup

        End Sub

    End Class

End Namespace
