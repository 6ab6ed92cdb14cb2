Imports System.Data.SqlClient

Namespace Datos
''' <summary>
''' Access to the zalrera database for the forms: menu options and permissions, the companies
''' and the master user. Servidor is the server name, already decrypted.
''' </summary>
Public Class Conexion

    Private Function CadenaZalrera(ByVal Servidor As String) As String
        Return "Initial Catalog=zalrera;Integrated Security=SSPI;Data Source=" & Servidor
    End Function

    Private Function ProcedimientoMenu(ByVal cn As SqlConnection, ByVal Procedimiento As String, ByVal idUsuario As Integer, ByVal idPrograma As Integer, ByVal Opcion As String) As SqlCommand
        Dim cmd As New SqlCommand(Procedimiento, cn)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Add("@idUsuario", SqlDbType.Int).Value = idUsuario
        cmd.Parameters.Add("@idAplicacion", SqlDbType.Int).Value = idPrograma
        cmd.Parameters.Add("@Opcion", SqlDbType.Char).Value = Opcion
        Return cmd
    End Function

    ''' <summary>Number of stored records of the option (ges_LeeOpcionMenu returns @@ROWCOUNT).</summary>
    Public Function LeeOpcionMenu(ByVal idUsuario As Integer, ByVal idPrograma As Integer, ByVal Opcion As String, ByVal Servidor As String) As Integer
        Using cn As New SqlConnection(CadenaZalrera(Servidor))
            cn.Open()
            Dim cmd As SqlCommand = ProcedimientoMenu(cn, "dbo.ges_LeeOpcionMenu", idUsuario, idPrograma, Opcion)
            cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int).Direction = ParameterDirection.ReturnValue
            cmd.ExecuteNonQuery()
            Return CInt(cmd.Parameters("@RETURN_VALUE").Value)
        End Using
    End Function

    ''' <summary>Stores the option as visible for the user and program.</summary>
    Public Sub GrabaOpcionMenu(ByVal idUsuario As Integer, ByVal idPrograma As Integer, ByVal Opcion As String, ByVal Servidor As String)
        Using cn As New SqlConnection(CadenaZalrera(Servidor))
            cn.Open()
            ProcedimientoMenu(cn, "dbo.ges_GrabaOpcionMenu", idUsuario, idPrograma, Opcion).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Whether the user may see the option; a NULL answer is taken as no access.</summary>
    Public Function LeeAccesoMenu(ByVal idUsuario As Integer, ByVal idPrograma As Integer, ByVal Opcion As String, ByVal Visible As Boolean, ByVal Servidor As String) As Boolean
        Using cn As New SqlConnection(CadenaZalrera(Servidor))
            cn.Open()
            Dim cmd As SqlCommand = ProcedimientoMenu(cn, "dbo.ges_LeeAccesoMenu", idUsuario, idPrograma, Opcion)
            cmd.Parameters.Add("@Visible", SqlDbType.Bit).Direction = ParameterDirection.InputOutput
            cmd.Parameters("@Visible").Value = Visible
            cmd.ExecuteNonQuery()
            If IsDBNull(cmd.Parameters("@Visible").Value) Then Return False
            Return CBool(cmd.Parameters("@Visible").Value)
        End Using
    End Function

    Public Function Desencripta(ByVal Cadena As String, ByVal Key As String, ByVal Valor As Byte) As String
        Return New ArchivoXml().Desencripta(Cadena, Key, Valor)
    End Function

    ''' <summary>True while the empresas table is empty, so that the first company can be created.</summary>
    Public Function CompruebaEmpresas(ByVal Servidor As String) As Boolean
        Using cn As New SqlConnection(CadenaZalrera(Servidor))
            cn.Open()
            Return CInt(New SqlCommand("select count(*) from empresas", cn).ExecuteScalar()) = 0
        End Using
    End Function

    ''' <summary>Creates the master user: an active supervisor with every right.</summary>
    Public Sub CreaUsuarioMaster(ByVal Usuario As String, ByVal Password As String, ByVal Servidor As String)
        Dim SinFecha As New Date(1900, 1, 1)
        Call New Crea().NuevoUsuario(CadenaZalrera(Servidor), Usuario, Password, Now, SinFecha, Now, SinFecha, 0, True, 0, 0, 0, True, True, True, True, "", Usuario, 0, "", True, True, 0, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)
    End Sub
End Class
End Namespace
