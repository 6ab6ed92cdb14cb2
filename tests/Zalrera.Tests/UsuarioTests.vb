Imports Zalrera.Datos
Imports Zalrera.IU

''' <summary>What the forms read of a user: the notices waiting for them, and their rights.</summary>
Public Class UsuarioTests
    Inherits PruebaDeDatos
    ''' <summary>
    ''' Adds a notice for Usuario with number Numero, dated today with recordarhasta also today. The
    ''' remaining columns get fixed values.
    ''' </summary>
    Private Shared Sub CreaAviso(ByVal Usuario As Integer, ByVal Numero As Integer)
        Escalar("insert into aviso (ejercicio, centro, serie, numero, usuariocrea, usuario, clipro, idclipro, asunto, fecha, idprioridad, idestado, aplicacion, documento, recordarhasta) " &
                "values (2026, 1, 'A', @p0, 1, @p1, 0, 0, 'Llamar', @p2, 0, 0, 0, '', @p2)", Numero, Usuario, Date.Today)
    End Sub

    <Fact>
    Public Sub ConAvisosSeMuestraElFormularioDeAvisos()
        Dim Usuario As Integer = NuevoId()
        CreaAviso(Usuario, 1)
        CreaAviso(Usuario, 2)
        ' The shared idUsuario is set to the owner of the two notices before Avisos runs.
        ClaseFormulario.idUsuario = Usuario

        Using Frm As New ClaseFormulario, Lista As New Form With {.Text = "Avisos"}
            Frm.Avisos(0, CadenaZalrera, Lista)

            ' Exactly one window is expected to appear, and its title matches the list form passed
            ' in.
            Assert.Equal({"Avisos"}, Avisos.Titulos)
        End Using
        Assert.Equal(2, New Existe().LeeAvisos(CadenaZalrera, Usuario))
    End Sub

    <Fact>
    Public Sub SinAvisosNoSeMuestraNada()
        ClaseFormulario.idUsuario = NuevoId()

        Using Frm As New ClaseFormulario, Lista As New Form With {.Text = "Avisos"}
            Frm.Avisos(0, CadenaZalrera, Lista)
            ' DoEvents lets any window opened by the call be processed before the check, so an
            ' empty Titulos means nothing appeared.
            Application.DoEvents()

            Assert.Empty(Avisos.Titulos)
        End Using
    End Sub

    <Fact>
    Public Sub LeeLosDerechosDelUsuario()
        Dim Login As String = "usuario" & NuevoId()
        Call New Conexion().CreaUsuarioMaster(Login, "clave", Servidor)
        ' Supervisor starts False, so the later assertion shows that DatosUsuario set it from the
        ' master user's row.
        ClaseFormulario.Supervisor = False

        Call New FormularioInicio().DatosUsuario(CadenaZalrera, Login, "clave")

        Assert.Equal(CInt(Escalar("select idusuario from usuarios where login = @p0", Login)), ClaseFormulario.idUsuario)
        Assert.True(ClaseFormulario.Supervisor)
        Assert.True(ClaseFormulario.BtnNuevo)
    End Sub

    <Fact>
    Public Sub SinDerechoDeBorrarNoSePuedeGuardar()
        Dim Login As String = "usuario" & NuevoId()
        Dim Fecha As New Date(2026, 1, 1)
        ' The user is created through Crea.NuevoUsuario with most of its flags False. DatosUsuario
        ' is then expected to find no right to delete and no supervisor rank.
        Call New Crea().NuevoUsuario(CadenaZalrera, Login, "clave", Fecha, Fecha, Fecha, Fecha, 0, True, 0, 0, 0, False, True, False, True, "", Login, 0, "", True, True, 0,
                                     False, False, False, False, False, False, False, False, False, False, False, False, False, False, False)
        ' BtnGuarda starts True, so its expected False afterwards shows that DatosUsuario cleared
        ' it for a user without the right to delete.
        ClaseFormulario.BtnGuarda = True

        Call New FormularioInicio().DatosUsuario(CadenaZalrera, Login, "clave")

        Assert.False(ClaseFormulario.BtnBorra)
        Assert.False(ClaseFormulario.BtnGuarda)
        Assert.False(ClaseFormulario.Supervisor)
    End Sub
End Class
