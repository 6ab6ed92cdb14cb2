Imports Zalrera.IU

''' <summary>
''' A main window derived from FormularioPrincipalMdi, started as a program starts it: it reads the
''' settings file, applies the language and the user's menu permissions from the zalrera database.
''' </summary>
Public Class FormularioPrincipalTests
    Inherits PruebaDeDatos
    ''' <summary>
    ''' Principal builds a menu of its own on MainMenuG: Archivo with Nuevo and Salir under it, then
    ''' Ventas and Compras at the top level. The fields keep the items so their state can be read
    ''' after loading.
    ''' </summary>
    Private Class Principal
        Inherits FormularioPrincipalMdi
        Public ReadOnly Archivo, Nuevo, Salir, Ventas, Compras As MenuItem

        Public Sub New()
            ' The close box stays: disabling it calls user32, which Mono does not have.
            BotonX = True
            Archivo = MainMenuG.MenuItems.Add("Archivo")
            Nuevo = Archivo.MenuItems.Add("Nuevo")
            Salir = Archivo.MenuItems.Add("Salir")
            Ventas = MainMenuG.MenuItems.Add("Ventas")
            Compras = MainMenuG.MenuItems.Add("Compras")
        End Sub
    End Class

    ''' <summary>
    ''' Programa comes from NuevoId, so the accesos rows read and written below are expected to
    ''' belong to this test alone.
    ''' </summary>
    Private ReadOnly Programa As Integer = NuevoId()

    Private Function Acceso(ByVal Opcion As String) As Object
        ' Looks up the visible column of the row for the shared current user, this program and
        ' Opcion.
        Return Escalar("select visible from accesos where idusuario = @p0 and aplicacion = @p1 and opcion = @p2", ClaseFormulario.idUsuario, Programa, Opcion)
    End Function

    Private Sub GrabaAcceso(ByVal Opcion As String, ByVal Visible As Boolean)
        Escalar("insert into accesos (idusuario, aplicacion, opcion, visible, url) values (@p0, @p1, @p2, @p3, '')", ClaseFormulario.idUsuario, Programa, Opcion, Visible)
    End Sub

    <Fact>
    Public Sub ArrancaConElIdiomaYLosPermisosDelUsuario()
        PreparaConfiguracion()
        ' The user's rights cover three options: Archivo is allowed, while Salir and Ventas are
        ' denied. Nuevo and Compras get no row, and the final assertions expect loading to write
        ' them as visible.
        ClaseFormulario.idUsuario = NuevoId()
        GrabaAcceso("Archivo", True)
        GrabaAcceso("Salir", False)
        GrabaAcceso("Ventas", False)

        Using Frm As New Principal
            Frm.CodigoPrograma = Programa
            Frm.Show()

            ' The load routine is called directly after Show, and its results are checked straight
            ' away.
            Frm.FormularioPrincipalBase_IniciaLoad()

            Assert.Empty(Avisos.Titulos)
            Assert.Equal("es", ClaseFormulario.IdiomaSeleccionado)
            ' After loading, the menu built on MainMenuG is expected to be the form's Menu.
            Assert.Same(Frm.Archivo.Parent, Frm.Menu)
            Assert.True(Frm.Archivo.Enabled)
            Assert.True(Frm.Nuevo.Visible)
            ' A denied item under a menu (Salir) is expected hidden. A denied top-level item
            ' (Ventas) is expected to stay but be disabled.
            Assert.False(Frm.Salir.Visible)
            Assert.False(Frm.Ventas.Enabled)
            Assert.True(CBool(Acceso("Compras")))
            Assert.True(CBool(Acceso("Nuevo")))
        End Using
    End Sub

    <Fact>
    Public Sub AlRedimensionarSeEscalaUnaSolaVez()
        ' Going from 300x200 to 450x300 scales both axes by 1.5. The panel goes from 100x40 to
        ' 150x60, the label from (4,4) to (6,6), and the font size is multiplied by 1.5 (checked
        ' to two decimals). Scaling twice would give 225x90, so these numbers show it happened
        ' once.
        Using Frm As New ClaseFormulario With {.Size = New Size(300, 200)}
            Dim Caja As New Panel With {.Location = New Point(10, 10), .Size = New Size(100, 40)}
            Dim Etiqueta As New Label With {.Location = New Point(4, 4), .Size = New Size(80, 20)}
            Caja.Controls.Add(Etiqueta)
            Frm.Controls.Add(Caja)
            Dim Letra As Single = Etiqueta.Font.Size

            Frm.BeginResize(Frm)
            Frm.Size = New Size(450, 300)
            Frm.EndResize(Frm)

            Assert.Equal(New Size(150, 60), Caja.Size)
            Assert.Equal(New Point(6, 6), Etiqueta.Location)
            Assert.Equal(Letra * 1.5, Etiqueta.Font.Size, 2)
        End Using
    End Sub

    <Fact>
    Public Sub CerrarFormulariosCierraTodosLosDemas()
        ' Formularios is shared, so it is emptied first, leaving only the three forms shown here
        ' to be closed.
        ClaseFormulario.Formularios.Clear()
        Dim Abiertos() As ClaseFormulario = {New ClaseFormulario, New ClaseFormulario, New ClaseFormulario}
        For Each Frm As ClaseFormulario In Abiertos
            Frm.Show()
        Next

        Abiertos(0).CerrarFormularios()

        ' The form that calls CerrarFormularios is expected to survive, which is why the test
        ' closes it itself at the end.
        Assert.False(Abiertos(0).IsDisposed)
        Assert.True(Abiertos(1).IsDisposed)
        Assert.True(Abiertos(2).IsDisposed)
        Abiertos(0).Close()
    End Sub
End Class
