<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.UsuariosLabel = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PictureBoxCargando = New System.Windows.Forms.PictureBox()
        Me.LabelProcesando = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBoxCargando, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UsuariosLabel
        '
        Me.UsuariosLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsuariosLabel.ForeColor = System.Drawing.Color.Red
        Me.UsuariosLabel.Location = New System.Drawing.Point(73, 14)
        Me.UsuariosLabel.Name = "UsuariosLabel"
        Me.UsuariosLabel.Size = New System.Drawing.Size(547, 28)
        Me.UsuariosLabel.TabIndex = 83
        Me.UsuariosLabel.Text = "Todos los usuarios deben de estar fuera de la aplicación"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(56, 174)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(581, 10)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 82
        '
        'PictureBoxCargando
        '
        Me.PictureBoxCargando.Image = CType(resources.GetObject("PictureBoxCargando.Image"), System.Drawing.Image)
        Me.PictureBoxCargando.Location = New System.Drawing.Point(321, 59)
        Me.PictureBoxCargando.Name = "PictureBoxCargando"
        Me.PictureBoxCargando.Size = New System.Drawing.Size(51, 44)
        Me.PictureBoxCargando.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxCargando.TabIndex = 81
        Me.PictureBoxCargando.TabStop = False
        '
        'LabelProcesando
        '
        Me.LabelProcesando.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProcesando.ForeColor = System.Drawing.Color.YellowGreen
        Me.LabelProcesando.Location = New System.Drawing.Point(120, 122)
        Me.LabelProcesando.Name = "LabelProcesando"
        Me.LabelProcesando.Size = New System.Drawing.Size(453, 36)
        Me.LabelProcesando.TabIndex = 80
        Me.LabelProcesando.Text = "Procesando ... un momento por favor."
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(692, 195)
        Me.ControlBox = False
        Me.Controls.Add(Me.UsuariosLabel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBoxCargando)
        Me.Controls.Add(Me.LabelProcesando)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0.8R
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.PictureBoxCargando, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UsuariosLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBoxCargando As System.Windows.Forms.PictureBox
    Friend WithEvents LabelProcesando As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
