' Company selector combo box: the constructor decrypts the server name and stores the owning main
' form, and Lee then fills the list from the empresas table of the zalrera database. After
' loading, Lee uses the number of companies read to set the parent form's BotonNuevo flag. Lee
' dereferences FormularioPadre, so the form passed to the constructor must be a real form.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient

Imports Microsoft.VisualBasic

Imports System


Namespace IU

    Public Class GComboEmpresa
        '------------------------------------------------------------------------------------------
        '   Declarar: Empresas en base de datos
        '------------------------------------------------------------------------------------------
        Private intEmpresas As Integer = 0
        Public Property Empresas() As Integer
            Get
                Return (intEmpresas)
            End Get
            Set(ByVal Value As Integer)
                intEmpresas = Value
            End Set
        End Property
        '------------------------------------------------------------------------------------------
        '   Declarar: Formulario Padre
        '------------------------------------------------------------------------------------------
        Private oFormularioPadre As FormularioPrincipalBase
        Public Property FormularioPadre() As FormularioPrincipalBase
            Get
                Return (oFormularioPadre)
            End Get
            Set(ByVal Value As FormularioPrincipalBase)
                oFormularioPadre = Value
            End Set
        End Property
        '---------------------------------------------------------------------------------------------------------------
        '   NOMBRE: GComboEmpresa
        '   OBJETIVO: Constructor del control
        '---------------------------------------------------------------------------------------------------------------
        ' Creación del control
        Public Sub New(ByVal Servidor As String, ByRef Formulario As FormularioPrincipalBase)
            ' Servidor arrives encrypted and is decrypted with Datos.Conexion before any query can
            ' use it; Lee concatenates the result into the connection string.
            Dim conex As New Datos.Conexion()
            Me.Servidor = conex.Desencripta(Servidor, "zalrera", 1)
            FormularioPadre = Formulario
            InitializeComponent()
        End Sub

        '   Select * from empresas
        '   Lee empresas
        Public Overrides Sub Lee()

            Dim Connection As SqlConnection
            Dim Sql As String
            Dim Command As SqlCommand
            Dim DataReader As SqlDataReader
            Dim strEmpresa As String = ""

            ' Uses Windows authentication. The catalog is fixed to zalrera, so the BD property has
            ' no effect here.
            Connection = New SqlConnection("Initial Catalog=zalrera;Integrated Security=SSPI;Data Source=" & Servidor)
            Sql = "select * from empresas"
            Command = New SqlCommand(Sql, Connection)
            Try
                If Not Connection.State = ConnectionState.Open Then
                    Connection.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                ' The error is shown to the user and then rethrown, so the caller still sees the
                ' failure and no query is attempted.
                Throw
            End Try
            Try
                DataReader = Command.ExecuteReader
                ' Clearing before reading means a repeat call replaces the list rather than
                ' appending to it; each row contributes its nombrecomercial value and increments
                ' Empresas.
                Items.Clear()

                While DataReader.Read()
                    Me.Items.Add(DataReader("nombrecomercial"))
                    Me.Empresas += 1
                End While

                DataReader.Close()
            Finally
                ' Finally closes the connection even if executing or reading throws.
                Connection.Close()
            End Try

            ' With at least one company, for example three rows making Empresas 3, BotonNuevo
            ' becomes False; with none it becomes True.
            If Me.Empresas > 0 Then
                Me.FormularioPadre.BotonNuevo = False
            Else
                Me.FormularioPadre.BotonNuevo = True
            End If

        End Sub

        Private Sub GComboEmpresa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged

        End Sub
    End Class

End Namespace
