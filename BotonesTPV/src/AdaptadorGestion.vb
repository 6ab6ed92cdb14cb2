Imports System.Data.SqlClient

''' <summary>
''' What the part's TableAdapters share: the connection (by default the gestion setting, as the
''' generated adapters have it; the tabs set its ConnectionString from CadenaConexion), ClearBeforeFill,
''' and a Fill over one parameterised SELECT.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
Public MustInherit Class AdaptadorGestion
    Inherits Global.System.ComponentModel.Component

    Private _connection As SqlConnection

    Public Property ClearBeforeFill() As Boolean = True

    Friend Property Connection() As SqlConnection
        Get
            If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
            Return Me._connection
        End Get
        Set(ByVal value As SqlConnection)
            Me._connection = value
        End Set
    End Property

    ''' <summary>Fills Tabla with Sql; Parametros are name, value pairs.</summary>
    Protected Function Llena(ByVal Tabla As DataTable, ByVal Sql As String, ByVal ParamArray Parametros() As Object) As Integer
        Dim Comando As New SqlCommand(Sql, Me.Connection)
        For i As Integer = 0 To Parametros.Length - 2 Step 2
            Comando.Parameters.AddWithValue(CStr(Parametros(i)), Parametros(i + 1))
        Next
        If Me.ClearBeforeFill Then Tabla.Clear()
        Return New SqlDataAdapter(Comando).Fill(Tabla)
    End Function
End Class
