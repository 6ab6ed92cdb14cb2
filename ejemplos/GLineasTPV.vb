''' <summary>
''' GLineasTPV: the lines of a ticket of the till.
'''     Ejemplos.exe GLineasTPV [SERVIDOR] [EMPRESA] [EJERCICIO] [CENTRO] [SERIE] [NUMERO]
''' </summary>
Module EjemploGLineasTPV
    Function Crea() As Form
        Dim Lineas As New GLineasTPV.LineasTPV()
        Escucha(Lineas)
        Lineas.CadenaConexion = Conexion("gestion")
        Lineas.CadenaConexionContabilidad = Conexion("contabilidad")
        Lineas.Ejercicio = CShort(Argumento(0, CStr(Today.Year)))
        Lineas.Centro = CInt(Argumento(1, "1"))
        Lineas.Serie = Argumento(2, "A")
        Lineas.Numero = CInt(Argumento(3, "1"))
        Return Ventana(Lineas)
    End Function
End Module
