''' <summary>
''' FACTURACSTD: the lines, bills and payments of a purchase invoice.
'''     Ejemplos.exe FACTURACSTD [SERVIDOR] [EMPRESA] [EJERCICIO] [SERIE] [NUMERO] [PROVEEDOR] [CENTRO]
''' </summary>
Module EjemploFACTURACSTD
    Function Crea() As Form
        Dim Factura As New FACTURACSTD.UserControl1()
        Escucha(Factura)
        Factura.CadenaConexion = Conexion("gestion")
        Factura.CadenaConexionContabilidad = Conexion("contabilidad")
        Factura.Ejercicio = CShort(Argumento(0, CStr(Today.Year)))
        Factura.Serie = Argumento(1, "A")
        Factura.Numero = CInt(Argumento(2, "1"))
        Factura.Cliente = CInt(Argumento(3, "1"))
        Factura.Centro = CInt(Argumento(4, "0"))
        Dim Formulario As Form = Ventana(Factura)
        Formulario.Show()
        Factura.Inicia()
        Factura.IniciaEfectos()
        Factura.IniciaCobros()
        Return Formulario
    End Function
End Module
