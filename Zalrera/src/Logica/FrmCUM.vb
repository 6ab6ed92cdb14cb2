' Collects a user name and password and, only when both are non-empty, has Conexion create a
' master user on the server held in Servidor, then closes the form. Servidor has to be set before
' the button is clicked.
Imports Zalrera.IU
Imports Zalrera.Datos

Namespace Logica
Public Class FrmCUM
#Region "Variables de la clase"
    Private strServidor As String = Nothing

#End Region

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Añada cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub GBoton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GBoton1.Click
        ' An empty field in either box leaves the form open and does nothing.
        If GTextBoxUsuario.Text.Length > 0 And GTextBoxpassword.Text.Length > 0 Then
            Dim ConexionSQL As New Conexion
            ConexionSQL.CreaUsuarioMaster(GTextBoxUsuario.Text, GTextBoxpassword.Text, Servidor)
            Me.Close()
        End If
    End Sub
    Public Property Servidor() As String
        Get
            Return strServidor
        End Get
        Set(ByVal Value As String)
            strServidor = Value
        End Set
    End Property
End Class
End Namespace
