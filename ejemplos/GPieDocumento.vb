''' <summary>
''' GPieDocumento: the totals footer of a document. The host puts in it the VAT types and the amounts it has
''' added up from its document's lines.
'''     Ejemplos.exe GPieDocumento
''' </summary>
Module EjemploGPieDocumento
    Function Crea() As Form
        Dim Pie As New TelvoVia.GPieDocumento()
        Escucha(Pie)
        Pie.IvaTipo1 = "21"
        Pie.IvaTipo2 = "10"
        Pie.BI2 = "100,00"
        Pie.IVA2 = "21,00"
        Pie.BI3 = "50,00"
        Pie.IVA3 = "5,00"
        Pie.TotBruto = "150,00"
        Pie.TotBI = "150,00"
        Pie.TotIva = "26,00"
        Pie.TotFactura = "176,00"
        Pie.TotApagar = "176,00"
        Return Ventana(Pie)
    End Function
End Module
