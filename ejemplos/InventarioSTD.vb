Imports System.Data.SqlClient
Imports InventarioSTD

''' <summary>
''' InventarioSTD: the warehouses' TableAdapter. The host fills its table and binds a grid to it. The
''' adapter's connection is Friend and comes from the part's own settings (gestion1 on localhost);
''' the host points it at the company's database through the commands it gives to heirs.
'''     Ejemplos.exe InventarioSTD [SERVIDOR] [EMPRESA]
''' </summary>
Module EjemploInventarioSTD
    Private Class Almacenes
        Inherits DSAlmacenTableAdapters.almacenTableAdapter

        Public Sub New(ByVal Cadena As String)
            Dim Cn As New SqlConnection(Cadena)
            For Each Comando As SqlCommand In CommandCollection.Concat({Adapter.InsertCommand, Adapter.UpdateCommand, Adapter.DeleteCommand})
                Comando.Connection = Cn
            Next
        End Sub
    End Class

    Function Crea() As Form
        Dim Adaptador As New Almacenes(Conexion("gestion"))
        Dim Datos As New DSAlmacen()
        Console.WriteLine("Fill: " & Adaptador.Fill(Datos.almacen) & " almacenes")
        Return Ventana(New DataGridView With {.DataSource = Datos.almacen, .Size = New Size(900, 300)})
    End Function
End Module
