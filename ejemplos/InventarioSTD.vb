Imports InventarioSTD

''' <summary>
''' 006: the warehouses' TableAdapter. It takes its connection from its own settings (the gestion
''' database of company 1 on this machine, or what the program's configuration file says), so
''' SERVIDOR and EMPRESA do not reach it. The host fills its table and binds a grid to it.
'''     Ejemplos.exe InventarioSTD
''' </summary>
Module EjemploInventarioSTD
    Function Crea() As Form
        Dim Adaptador As New DSAlmacenTableAdapters.almacenTableAdapter()
        Dim Almacenes As New DSAlmacen()
        Console.WriteLine("Fill: " & Adaptador.Fill(Almacenes.almacen) & " almacenes")
        Dim Rejilla As New DataGridView With {.DataSource = Almacenes.almacen, .Size = New Size(800, 300)}
        Return Ventana(Rejilla)
    End Function
End Module
