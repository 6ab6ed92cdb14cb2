Imports Zalrera.Datos

Public Class ArchivoXmlTests
    ''' <summary>
    ''' Runs before every test, so each test starts from freshly written settings files in the
    ''' assembly's folder.
    ''' </summary>
    Public Sub New()
        PreparaConfiguracion()
    End Sub

    <Fact>
    Public Sub UnFicheroQueNoExisteSeCreaConLaPlantillaYSeLee()
        ' A unique temporary name, so the file does not exist yet.
        Dim Fichero As String = IO.Path.Combine(IO.Path.GetTempPath(), "zalrera_" & Guid.NewGuid().ToString("N") & ".config")
        Dim Archivo As ArchivoXml
        Using Avisos As New CierraMensajes
            ' Opening a missing file creates it from the template and shows a notice.
            ' CierraMensajes closes it and keeps its title.
            Archivo = New ArchivoXml(Fichero, True)
            Assert.Equal({"Se le informa."}, Avisos.Titulos)
        End Using

        Assert.Equal("", Archivo.Lee("Servidor").Valor)
        Archivo.Actualiza("Empresa", "3")
        ' A new instance reads "3", so with True the change was written at once.
        Assert.Equal("3", New ArchivoXml(Fichero, True).Lee("Empresa").Valor)
        IO.File.Delete(Fichero)
    End Sub

    <Fact>
    Public Sub SinAutoGrabaLosCambiosSeGrabanAlLiberarlo()
        Dim Fichero As String = IO.Path.Combine(IO.Path.GetTempPath(), "zalrera_" & Guid.NewGuid().ToString("N") & ".config")
        Call New ArchivoXml().CreaFichero(Fichero, 0)

        ' With False the change is written only when the object is disposed at End Using.
        Using Archivo As New ArchivoXml(Fichero, False)
            Archivo.Actualiza("Empresa", "3")
        End Using

        Assert.Equal("3", New ArchivoXml(Fichero, True).Lee("Empresa").Valor)
        IO.File.Delete(Fichero)
    End Sub

    <Fact>
    Public Sub UnaClaveEncriptadaSeGrabaYSeLeeDesencriptada()
        Dim Fichero As String = IO.Path.Combine(IO.Path.GetTempPath(), "zalrera_" & Guid.NewGuid().ToString("N") & ".config")
        Call New ArchivoXml().CreaFichero(Fichero, 0)
        Dim Archivo As New ArchivoXml(Fichero, True)
        Dim Cifrado As String = Archivo.Encripta("servidor1", "zalrera", 1)

        Archivo.Actualiza("Servidor", Cifrado)

        Dim Leido As String = New ArchivoXml(Fichero, True).Lee("Servidor").Valor
        ' The value is stored as it was given, encrypted, and only Desencripta with the same key
        ' gives back "servidor1".
        Assert.Equal(Cifrado, Leido)
        Assert.DoesNotContain("servidor1", Leido)
        Assert.Equal("servidor1", Archivo.Desencripta(Leido, "zalrera", 1))
        IO.File.Delete(Fichero)
    End Sub

    <Fact>
    Public Sub UnaClaveQueNoExisteDaElTextoDeErrorDelIdioma()
        Dim Fichero As String = IO.Path.Combine(IO.Path.GetTempPath(), "zalrera_" & Guid.NewGuid().ToString("N") & ".config")
        Call New ArchivoXml().CreaFichero(Fichero, 0)

        ' The message comes from the language's error file, error_es.config in the working folder.
        Dim Fallo = Assert.Throws(Of ArgumentOutOfRangeException)(Function() New ArchivoXml(Fichero, True).Lee("NoHay"))

        Assert.StartsWith("La clave no existe en el fichero de configuración.", Fallo.Message)
        IO.File.Delete(Fichero)
    End Sub

    <Fact>
    Public Sub SinFicheroDeErroresDelIdiomaUnaClaveQueNoExisteDaLaExcepcion()
        Dim Fichero As String = IO.Path.Combine(IO.Path.GetTempPath(), "zalrera_" & Guid.NewGuid().ToString("N") & ".config")
        Call New ArchivoXml().CreaFichero(Fichero, 0)
        ' Language "xx" has no error file. The missing key must still raise the exception, and any
        ' box shown is closed.
        Call New ArchivoXml(New Entorno().NombreExe() & ".config", True).Actualiza("Idioma", "xx")
        Try
            Using Avisos As New CierraMensajes
                Assert.Throws(Of ArgumentOutOfRangeException)(Function() New ArchivoXml(Fichero, True).Lee("NoHay"))
            End Using
        Finally
            ' Restores the settings files for the other tests and removes error_xx.config if it
            ' was written.
            PreparaConfiguracion()
            IO.File.Delete("error_xx.config")
            IO.File.Delete(Fichero)
        End Try
    End Sub
End Class
