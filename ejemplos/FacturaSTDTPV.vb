''' <summary>
''' FacturaSTDTPV: the lines of a sales invoice. The part holds only its designer (no connection, keys or
''' events of its own): the host creates it and shows it; its grids stay empty.
'''     Ejemplos.exe FacturaSTDTPV
''' </summary>
Module EjemploFacturaSTDTPV
    Function Crea() As Form
        Dim Factura As New FacturaSTDTPV.UserControl1()
        Escucha(Factura)
        Return Ventana(Factura)
    End Function
End Module
