Imports Zalrera.Datos

''' <summary>The menu permissions kept in the zalrera database, per user, program and option.</summary>
Public Class ConexionTests
    Inherits PruebaDeDatos
    ''' <summary>
    ''' The first assertion of each test expects no accesos row yet for Usuario and Programa, so
    ''' these tests rely on NuevoId giving ids that no other row uses.
    ''' </summary>
    Private ReadOnly Usuario As Integer = NuevoId()
    Private ReadOnly Programa As Integer = NuevoId()
    Private ReadOnly Cn As New Conexion

    <Fact>
    Public Sub UnaOpcionGrabadaQuedaVisibleParaElUsuario()
        Assert.Equal(0, Cn.LeeOpcionMenu(Usuario, Programa, "Ventas", Servidor))

        Cn.GrabaOpcionMenu(Usuario, Programa, "Ventas", Servidor)

        Assert.Equal(1, Cn.LeeOpcionMenu(Usuario, Programa, "Ventas", Servidor))
        Assert.True(Cn.LeeAccesoMenu(Usuario, Programa, "Ventas", True, Servidor))
        ' A different user reading the same program and option still gets 0, so the saved row
        ' belongs to one user only.
        Assert.Equal(0, Cn.LeeOpcionMenu(NuevoId(), Programa, "Ventas", Servidor))
    End Sub

    <Fact>
    Public Sub UnaOpcionNegadaOSinGrabarQuedaSinAcceso()
        ' The row is written directly with visible = 0. LeeOpcionMenu still counts it as present
        ' (1), but LeeAccesoMenu reports no access. An option with no row at all, Almacen, is
        ' denied too.
        Escalar("insert into accesos (idusuario, aplicacion, opcion, visible, url) values (@p0, @p1, 'Compras', 0, '')", Usuario, Programa)

        Assert.Equal(1, Cn.LeeOpcionMenu(Usuario, Programa, "Compras", Servidor))
        Assert.False(Cn.LeeAccesoMenu(Usuario, Programa, "Compras", True, Servidor))
        Assert.False(Cn.LeeAccesoMenu(Usuario, Programa, "Almacen", True, Servidor))
    End Sub

    <Fact>
    Public Sub ElBotonNuevoSoloSeActivaSinEmpresas()
        ' The expected state of BotonNuevo is worked out from the empresas table itself, so the
        ' test holds whether or not the database has companies.
        Dim Vacia As Boolean = CInt(Escalar("select count(*) from empresas")) = 0
        Using Frm As New Zalrera.IU.FormularioPrincipalMdi
            Frm.ControlaEmpresas(Servidor)

            Assert.Equal(Vacia, Frm.BotonNuevo)
        End Using
    End Sub
End Class
