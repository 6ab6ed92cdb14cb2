Namespace IU
Partial Class ClaseFormulario

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents FadeTimer As System.Windows.Forms.Timer
    Friend WithEvents TimerIco As System.Windows.Forms.Timer
    Friend WithEvents IconoG As System.Windows.Forms.NotifyIcon

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClaseFormulario))
        Me.components = New System.ComponentModel.Container
        Me.FadeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.IconoG = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerIco = New System.Windows.Forms.Timer(Me.components)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        '
        'FadeTimer
        '
        Me.FadeTimer.Interval = 1
        '
        'IconoG
        '
        Me.IconoG.Text = "NotifyIcon1"
        Me.IconoG.Visible = True
        '
        'TimerIco
        '
        Me.TimerIco.Interval = 1000
        '
        'ClaseFormulario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Name = "ClaseFormulario"
        Me.Text = ""

    End Sub

End Class
End Namespace
