''' <summary>
''' PedidoCTPV: the lines of a purchase order.
'''     Ejemplos.exe PedidoCTPV [SERVIDOR] [EMPRESA] [EJERCICIO] [SERIE] [NUMERO] [ALMACEN] [PROVEEDOR]
''' </summary>
Module EjemploPedidoCTPV
    Function Crea() As Form
        Dim Pedido As New PedidoCTPV.UserControl1()
        Escucha(Pedido)
        Pedido.CadenaConexion = Conexion("gestion")
        Pedido.CadenaConexionContabilidad = Conexion("contabilidad")
        Pedido.Ejercicio = CShort(Argumento(0, CStr(Today.Year)))
        Pedido.Serie = Argumento(1, "A")
        Pedido.Numero = CInt(Argumento(2, "1"))
        Pedido.Almacen = CShort(Argumento(3, "1"))
        Pedido.Cliente = CInt(Argumento(4, "1"))
        Dim Formulario As Form = Ventana(Pedido)
        Formulario.Show()
        Pedido.Inicia()
        Return Formulario
    End Function
End Module
