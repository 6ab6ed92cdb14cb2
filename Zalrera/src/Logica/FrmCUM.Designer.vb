Namespace Logica
Partial Class FrmCUM
    Inherits Zalrera.IU.FormularioDatosBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    Friend WithEvents LblUsuario As System.Windows.Forms.Label
    Friend WithEvents LblContraseña As System.Windows.Forms.Label
    Friend WithEvents GTextBoxUsuario As Zalrera.IU.GTextBox
    Friend WithEvents GTextBoxpassword As Zalrera.IU.GTextBox
    Friend WithEvents GBoton1 As Zalrera.IU.GBoton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LblUsuario = New System.Windows.Forms.Label
        Me.LblContraseña = New System.Windows.Forms.Label
        Me.GTextBoxUsuario = New Zalrera.IU.GTextBox
        Me.GTextBoxpassword = New Zalrera.IU.GTextBox
        Me.GBoton1 = New Zalrera.IU.GBoton
        Me.SuspendLayout()
        'LblUsuario
        Me.LblUsuario.AutoSize = True
        Me.LblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUsuario.Location = New System.Drawing.Point(48, 16)
        Me.LblUsuario.Name = "LblUsuario"
        Me.LblUsuario.Size = New System.Drawing.Size(45, 16)
        Me.LblUsuario.TabIndex = 8
        Me.LblUsuario.Text = "Usuario"
        'LblContraseña
        Me.LblContraseña.AutoSize = True
        Me.LblContraseña.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblContraseña.Location = New System.Drawing.Point(48, 40)
        Me.LblContraseña.Name = "LblContraseña"
        Me.LblContraseña.Size = New System.Drawing.Size(65, 16)
        Me.LblContraseña.TabIndex = 9
        Me.LblContraseña.Text = "Contraseña"
        'GTextBoxUsuario
        Me.GTextBoxUsuario.Formato = Zalrera.IU.GTextBox.TipoFormato.Texto
        Me.GTextBoxUsuario.Location = New System.Drawing.Point(136, 16)
        Me.GTextBoxUsuario.Name = "GTextBoxUsuario"
        Me.GTextBoxUsuario.TabIndex = 10
        Me.GTextBoxUsuario.Text = ""
        Me.GTextBoxUsuario.Tipo = 1
        Me.GTextBoxUsuario.ToolTipTex = Nothing
        'GTextBoxpassword
        Me.GTextBoxpassword.Formato = Zalrera.IU.GTextBox.TipoFormato.Texto
        Me.GTextBoxpassword.Location = New System.Drawing.Point(136, 40)
        Me.GTextBoxpassword.Name = "GTextBoxpassword"
        Me.GTextBoxpassword.TabIndex = 11
        Me.GTextBoxpassword.Text = ""
        Me.GTextBoxpassword.Tipo = 1
        Me.GTextBoxpassword.ToolTipTex = Nothing
        'GBoton1
        Me.GBoton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBoton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GBoton1.Idioma = "es"
        Me.GBoton1.Location = New System.Drawing.Point(256, 16)
        Me.GBoton1.Name = "GBoton1"
        Me.GBoton1.TabIndex = 12
        Me.GBoton1.Text = "Aceptar"
        Me.GBoton1.ToolTipTex = Nothing
        'FrmCUM
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(342, 86)
        Me.Controls.Add(Me.GBoton1)
        Me.Controls.Add(Me.GTextBoxpassword)
        Me.Controls.Add(Me.GTextBoxUsuario)
        Me.Controls.Add(Me.LblContraseña)
        Me.Controls.Add(Me.LblUsuario)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCUM"
        Me.Text = "Crea Usuario Master"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
