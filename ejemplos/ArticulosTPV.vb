''' <summary>
''' ArticulosTPV: the sections, articles and terminal settings panel of the till.
'''     Ejemplos.exe ArticulosTPV [SERVIDOR] [EMPRESA] [TERMINAL] [secciones|articulos|ajustes]
''' </summary>
Module EjemploArticulosTPV
    Function Crea() As Form
        Dim Articulos As New ArticulosTPV.UserControl1()
        Escucha(Articulos)
        Articulos.CadenaConexion = Conexion("gestion")
        Articulos.Terminal = CInt(Argumento(0, "1"))
        Articulos.TabArticulos = (Argumento(1, "secciones") = "articulos")
        Articulos.TabAjustes = (Argumento(1, "secciones") = "ajustes")
        Return Ventana(Articulos)
    End Function
End Module
