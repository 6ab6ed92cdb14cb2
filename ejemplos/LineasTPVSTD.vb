''' <summary>
''' LineasTPVSTD: the sale ticket of the till (scan box, lines, totals).
'''     Ejemplos.exe LineasTPVSTD [SERVIDOR] [EMPRESA] [EJERCICIO] [CENTRO] [SERIE] [ALMACEN] [TPV]
''' </summary>
Module EjemploLineasTPVSTD
    Function Crea() As Form
        Dim Ticket As New LineasTPVSTD.UserControl1()
        Escucha(Ticket)
        Ticket.CadenaConexion = Conexion("gestion")
        Ticket.Ejercicio = CShort(Argumento(0, CStr(Today.Year)))
        Ticket.Centro = CInt(Argumento(1, "1"))
        Ticket.Serie = Argumento(2, "A")
        Ticket.Almacen = CInt(Argumento(3, "1"))
        Ticket.TPV = CInt(Argumento(4, "1"))
        Ticket.FechaTerminal = Today
        Return Ventana(Ticket)
    End Function
End Module
