Imports Zalrera.Datos

''' <summary>ExisteBD with Accion 1, in Crea and in Existe: an existing database is reported, a missing one is created.</summary>
Public Class BasesDeDatosTests

    ''' <summary>
    ''' The call with Accion 1 returns False for the missing database yet creates it, so the next
    ''' call without Accion finds it. gestion1 must already exist on localhost.
    ''' </summary>
    <Fact>
    Public Sub ExisteBDDeCreaConAccion1CreaLaBaseQueFalta()
        Dim Crea As New Crea
        Dim Nombre As String = "prueba" & NuevoId()
        Try
            Assert.True(Crea.ExisteBD("gestion1", "localhost", 1))
            Assert.False(Crea.ExisteBD(Nombre, "localhost", 1))
            Assert.True(Crea.ExisteBD(Nombre, "localhost"))
        Finally
            Borra(Nombre)
        End Try
    End Sub

    <Fact>
    Public Sub ExisteBDDeExisteConAccion1CreaLaBaseQueFalta()
        Dim Lee As New Existe
        Dim Nombre As String = "prueba" & NuevoId()
        Try
            Assert.True(Lee.ExisteBD("gestion1", "localhost", 1))
            Assert.False(Lee.ExisteBD(Nombre, "localhost", 1))
            Assert.True(Lee.ExisteBD(Nombre, "localhost"))
        Finally
            Borra(Nombre)
        End Try
    End Sub

    Private Sub Borra(ByVal Nombre As String)
        ' The name is bracketed into the DROP text because SQL Server does not accept a database
        ' name as a query parameter, and the count check skips the drop when nothing was created.
        If CInt(Escalar("SELECT COUNT(*) FROM sys.databases WHERE name = @p0", Nombre)) > 0 Then Escalar("DROP DATABASE [" & Nombre & "]")
    End Sub
End Class
