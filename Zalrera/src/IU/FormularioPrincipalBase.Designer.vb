Namespace IU

    Partial Class FormularioPrincipalBase

        'Hereda del Sytem.Windows.Forms.Form y limpia la lista de componentes.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)

        End Sub
        Protected WithEvents MainMenuG As System.Windows.Forms.MainMenu
        Friend WithEvents notifyIcon1 As System.Windows.Forms.NotifyIcon

        'Requerido por el Diseñador de Windows Forms
        Private components As System.ComponentModel.IContainer

        'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
        'Se puede modificar utilizando el Diseñador de Windows Forms. 
        'No lo modifique con el editor de código.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Me.MainMenuG = New System.Windows.Forms.MainMenu(Me.components)
            Me.notifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormularioPrincipal))
            Me.SuspendLayout()
            '
            'FormularioPrincipalBase
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.ClientSize = New System.Drawing.Size(792, 566)
            Me.IsMdiContainer = True
            Me.Name = "FormularioPrincipalBase"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "ZalreRa "
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            Me.Menu = Me.MainMenuG
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
