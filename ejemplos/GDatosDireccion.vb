''' <summary>
''' GDatosDireccion: the commercial, fiscal and delivery addresses of a customer or supplier.
'''     Ejemplos.exe GDatosDireccion [SERVIDOR] [EMPRESA] [CODIGO] [Cliente|Proveedor] [DIRECCIONENVIO]
''' </summary>
Module EjemploGDatosDireccion
    Function Crea() As Form
        Dim Direccion As New TelvoVia.GDatosDireccion()
        Escucha(Direccion)
        Dim Formulario As Form = Ventana(Direccion)
        Formulario.Show()
        Direccion.CadenaConexion = Conexion("gestion")
        Direccion.Tipo = CType([Enum].Parse(GetType(TelvoVia.GDatosDireccion.TipoCP), Argumento(1, "Cliente")), TelvoVia.GDatosDireccion.TipoCP)
        Direccion.Codigo = CInt(Argumento(0, "1"))
        If Argumento(2, "") <> "" Then
            Direccion.VisibleTabPageDireccionEnvio = True
            Direccion.DireccionEnvio = CInt(Argumento(2, ""))
        End If
        Return Formulario
    End Function
End Module
