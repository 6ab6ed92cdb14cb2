Imports Zalrera.Datos

''' <summary>An article and its lookups, created, read back, changed and deleted.</summary>
Public Class ArticulosTests

    ''' <summary>
    ''' Only the fields passed by name are set at creation, and the reads below check each one,
    ''' including the brand linked by its id.
    ''' </summary>
    <Fact>
    Public Sub UnArticuloSeCreaSeLeeSeCambiaYSeBorra()
        Dim Marca As String = "Marca " & NuevoId()
        ' LeeCodigoMarca must give back the id that NuevaMarca returns here for the brand name.
        Dim IdMarca As Integer = New Crea().NuevaMarca(Cadena, Marca, True)
        Dim Codigo As String = "M" & NuevoId()
        Dim Lee As New Existe

        Assert.Equal(1, New Crea().NuevoArticulo(Cadena, Codigo:=Codigo, Descripcion:="Tornillo", Ctaventas:="70000001", IdMarca:=IdMarca,
                                                 Peso:=3, UniCaja:=12, Pvp1:=10, Pvp2:=20, pvpTpv:=30))

        Assert.Equal(Marca, Lee.NombreMarca(Cadena, IdMarca))
        Assert.Equal(IdMarca, Lee.LeeCodigoMarca(Cadena, Marca))
        ' CodigoArticulo gives 1 while the code exists and 0 once the article is deleted.
        Assert.Equal(1, Lee.CodigoArticulo(Cadena, Codigo))
        Assert.Equal("Tornillo", Lee.NombreArticulo(Cadena, Codigo))
        Assert.Equal(IdMarca, Lee.LeeMarcaArticulo(Cadena, Codigo))
        Assert.Equal("70000001", Lee.LeeCuentaContableVentasArticulo(Cadena, Codigo))
        Assert.Equal(3, Lee.LeeKilosArticulo(Cadena, Codigo))
        Assert.Equal(12, Lee.LeeBultosArticulo(Cadena, Codigo))

        ' Only Descripcion and Pvp2 are passed, and the call reports one changed row.
        Assert.Equal(1, New Modifica().ActualizaArticulo(Cadena, Codigo:=Codigo, Descripcion:="Tornillo largo", Pvp2:=25))
        Assert.Equal(1, New Modifica().ActualizaEANArticulo(Cadena, Codigo, "8400000000017", ""))
        Assert.Equal("Tornillo largo", Lee.NombreArticulo(Cadena, Codigo))
        Assert.Equal(25, Lee.LeePrecioArticulo(Cadena, Codigo, 2, 0))
        ' The barcode is checked straight from the codbarras column of articulo.
        Assert.Equal("8400000000017", Escalar("SELECT codbarras FROM articulo WHERE idcodigo = @p0", Codigo))

        Call New Borra().Articulo(Cadena, Codigo)
        Assert.Equal(0, Lee.CodigoArticulo(Cadena, Codigo))
        ' After deletion the name reads as an empty string rather than failing.
        Assert.Equal("", Lee.NombreArticulo(Cadena, Codigo))
    End Sub

    ''' <summary>
    ''' Tariff 1 gives Pvp1 and tariff 4 gives Pvp4, tariff 0 gives pvpTpv, and an unknown code
    ''' gives 0, so the expected prices are 10, 40, 30 and 0.
    ''' </summary>
    <Fact>
    Public Sub ElPrecioEsElDeLaTarifaYSinTarifaElDelTPV()
        Dim Codigo As String = "P" & NuevoId()
        ' Pvp2 and Pvp3 are left out, so only tariffs 1, 4 and 0 carry set prices here.
        Call New Crea().NuevoArticulo(Cadena, Codigo:=Codigo, Pvp1:=10, Pvp4:=40, pvpTpv:=30)
        Dim Lee As New Existe

        Assert.Equal(10, Lee.LeePrecioArticulo(Cadena, Codigo, 1, 0))
        Assert.Equal(40, Lee.LeePrecioArticulo(Cadena, Codigo, 4, 0))
        Assert.Equal(30, Lee.LeePrecioArticulo(Cadena, Codigo, 0, 0))
        Assert.Equal(0, Lee.LeePrecioArticulo(Cadena, "no" & Codigo, 1, 0))
        Call New Borra().Articulo(Cadena, Codigo)
    End Sub

    ''' <summary>
    ''' Each Nuevo method returns the new row's id, and the matching Nombre method turns that id
    ''' back into the same name; an id of -1 gives an empty name.
    ''' </summary>
    <Fact>
    Public Sub CadaTablaDeApoyoDaSuNombre()
        Dim Crea As New Crea, Lee As New Existe
        Dim Nombre As String = "Apoyo " & NuevoId()

        Assert.Equal(Nombre, Lee.NombreColor(Cadena, Crea.NuevoColor(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreAcabado(Cadena, Crea.NuevoAcabado(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreModelo(Cadena, Crea.NuevoModelo(Cadena, Nombre, True, "", "")))
        Assert.Equal(Nombre, Lee.NombrePlaca(Cadena, Crea.NuevaPlaca(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreSerigrafia(Cadena, Crea.NuevoSerigrafia(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreDepartamento(Cadena, Crea.NuevoDepartamento(Cadena, Nombre)))
        ' Sections are also read the other way, from name to id.
        Dim Seccion As Integer = Crea.NuevaSeccion(Cadena, Nombre)
        Assert.Equal(Nombre, Lee.NombreSeccion(Cadena, Seccion))
        Assert.Equal(Seccion, Lee.LeeCodigoSeccion(Cadena, Nombre))
        Assert.Equal("", Lee.NombreColor(Cadena, -1))
    End Sub
End Class
