''' <summary>
''' CodBarras: the bar codes of an article.
'''     Ejemplos.exe CodBarras [SERVIDOR] [EMPRESA] [ARTICULO]
''' </summary>
Module EjemploCodBarras
    Function Crea() As Form
        Dim Codigos As New CodBarras.UserControl1()
        Escucha(Codigos)
        Codigos.CadenaConexion = Conexion("gestion")
        Codigos.Articulo = Argumento(0, "1")
        Dim Formulario As Form = Ventana(Codigos)
        Formulario.Show()
        Codigos.Inicia()
        Return Formulario
    End Function
End Module
