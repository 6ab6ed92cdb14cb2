Imports Zalrera.Datos
Imports Zalrera.IU
Imports Zalrera.Logica

''' <summary>
''' Zalrera: a program's main window derived from FormularioPrincipalMdi. Its start reads the program's
''' settings file (the server, written here as a program's set-up writes it), the language and the
''' user's menu permissions from the zalrera database of SERVIDOR. Archivo opens FrmCUM, which
''' creates the master user, and a window with a GTextBox and a GBoton.
'''     Ejemplos.exe Zalrera [SERVIDOR]
''' </summary>
Module EjemploZalrera
    Private Class VentanaPrincipal
        Inherits FormularioPrincipalMdi

        Public Sub New()
            ' The close box stays: disabling it calls user32, which Mono does not have.
            BotonX = True
            Dim Archivo As MenuItem = MainMenuG.MenuItems.Add("Archivo")
            Archivo.MenuItems.Add("Usuario maestro", Sub() AbreHija(New FrmCUM With {.Servidor = Principal.Servidor}))
            Archivo.MenuItems.Add("Datos", Sub() AbreHija(VentanaDatos()))
            Archivo.MenuItems.Add("Salir", Sub() Close())
        End Sub

        Private Sub AbreHija(ByVal Hija As Form)
            Escucha(Hija)
            Hija.MdiParent = Me
            Hija.Show()
        End Sub
    End Class

    Function Crea() As Form
        ' The framework reads its files from the program's folder: the settings file named after the
        ' program, error_es.config and zalrera_es.resources.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim Nombre As String = New Entorno().NombreExe()
        If Nombre.IndexOf(".") > 0 Then Nombre = Nombre.Substring(0, Nombre.IndexOf("."))
        If Not IO.File.Exists(Nombre & ".config") Then Call New ArchivoXml().CreaFichero(Nombre & ".config", 0)
        Using Ajustes As New ArchivoXml(Nombre & ".config", True)
            Ajustes.Actualiza("Servidor", Ajustes.Encripta(Servidor, "zalrera", 1))
            Ajustes.Actualiza("Idioma", "es")
        End Using

        Dim Programa As New VentanaPrincipal With {.Size = New Size(900, 600)}
        Escucha(Programa)
        Programa.Show()
        Programa.FormularioPrincipalBase_IniciaLoad()
        Programa.Menu.MenuItems(0).MenuItems(1).PerformClick()
        Return Programa
    End Function

    ''' <summary>A window with a GTextBox and a GBoton that writes the box's text.</summary>
    Private Function VentanaDatos() As Form
        Dim Texto As New GTextBox With {.Location = New Point(10, 10), .Width = 200}
        Dim Boton As New GBoton With {.Location = New Point(220, 8), .Text = "Aceptar"}
        Escucha(Texto)
        AddHandler Boton.Click, Sub() Console.WriteLine("GBoton Click: " & Texto.Text)
        Dim Formulario As New Form With {.Text = "Datos", .ClientSize = New Size(320, 50)}
        Formulario.Controls.AddRange(New Control() {Texto, Boton})
        Return Formulario
    End Function
End Module
