''' <summary>
''' gestionrma: the RMA notes of a serial number.
'''     Ejemplos.exe gestionrma [SERVIDOR] [EMPRESA] [NSERIE]
''' </summary>
Module EjemploGestionRMA
    Function Crea() As Form
        Dim Notas As New gestionrma.UserControl1()
        Escucha(Notas)
        Notas.CadenaConexion = Conexion("gestion")
        Notas.NSerie = Argumento(0, "1")
        Dim Formulario As Form = Ventana(Notas)
        Formulario.Show()
        Notas.Inicia()
        Return Formulario
    End Function
End Module
