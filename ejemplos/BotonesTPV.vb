''' <summary>
''' BotonesTPV: the till's keypad, action buttons and info tabs (tickets of the day, stock, expiry, top sales).
'''     Ejemplos.exe BotonesTPV [SERVIDOR] [EMPRESA] [FECHA dd/mm/aaaa] [TPV]
''' </summary>
Module EjemploBotonesTPV
    Function Crea() As Form
        Dim Botones As New BotonesTPV.UserControl1()
        Escucha(Botones)
        Botones.CadenaConexion = Conexion("gestion")
        Botones.FechaDia = CDate(Argumento(0, Today.ToShortDateString()))
        Botones.TPV = CInt(Argumento(1, "1"))
        Return Ventana(Botones)
    End Function
End Module
