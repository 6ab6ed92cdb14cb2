Imports Zalrera.Datos

''' <summary>A customer and a supplier, created, read back, changed and deleted.</summary>
Public Class ClientesProveedoresTests

    <Fact>
    Public Sub UnClienteSeCreaSeLeeSeCambiaYSeBorra()
        Dim Cliente As Integer = CodigoLibre("clientes", "idcliente")
        Dim Lee As New Existe

        ' recargo and catalogo are passed as strings and irpf and bloquear as Booleans; recargo,
        ' irpf and bloquear all read back as nonzero.
        Assert.Equal(1, Llama(New Crea, "NuevoCliente", "idcliente", Cliente, "nombrefiscal", "Ferreteria Sur SL", "recargo", "True", "catalogo", "False",
                              "cuentacontable", "43000001", "idformadepago", 2, "dtohabitual", 7.5, "dtopp", 2.5, "idagente", 7, "comision", 3.5,
                              "idtransportista", 4, "irpf", True, "iva", 2, "bloquear", True))

        Assert.Equal(1, Lee.ExisteCliente(Cadena, Cliente))
        Assert.Equal("Ferreteria Sur SL", Lee.NombreCliente(Cadena, Cliente))
        ' The account is trimmed before comparing, so padding in the stored value does not fail
        ' the check.
        Assert.Equal("43000001", Lee.LeeCuentaContableCliente(Cadena, Cliente).Trim())
        Assert.Equal(2, Lee.LeeFpagoCliente(Cadena, Cliente, 0))
        Assert.Equal(7.5, Lee.LeeDtoCliente(Cadena, Cliente))
        Assert.Equal(2.5, Lee.LeeDtoppCliente(Cadena, Cliente))
        Assert.Equal(7, Lee.LeeCodigoAgente(Cadena, Cliente))
        Assert.Equal(3.5, Lee.LeeComisionAgente1(Cadena, Cliente))
        Assert.Equal(4, Lee.LeeAgenciaTransporteCliente(Cadena, Cliente))
        Assert.Equal(2, Lee.LeeTipoIvaCliente(Cadena, Cliente))
        Assert.NotEqual(0.0, Lee.LeeRecargoCliente(Cadena, Cliente))
        Assert.NotEqual(0.0, Lee.LeeIRPFCliente(Cadena, Cliente))
        Assert.NotEqual(0.0, Lee.LeeBloqueoCliente(Cadena, Cliente))
        ' Other customers may exist, so the highest code is only required to be at least the new
        ' one and the first code at most.
        Assert.True(Lee.Ultimo(Cadena, 1) >= Cliente)
        Assert.True(Lee.LeePrimerCliente(Cadena) <= Cliente)

        ' The arguments are positional, and the reads show that 3 is the payment form, 8 the
        ' discount and 9 the agent; 6 and 2 are not checked here.
        Assert.Equal(1, New Modifica().ActualizaDatosCliente(Cadena, Cliente, 3, 8, 9, 6, 2))
        Assert.Equal(1, New Modifica().ActualizaCuentaContableCliente(Cadena, Cliente, "43000002"))
        Assert.Equal(3, Lee.LeeFpagoCliente(Cadena, Cliente, 0))
        Assert.Equal(8, Lee.LeeDtoCliente(Cadena, Cliente))
        Assert.Equal(9, Lee.LeeCodigoAgente(Cadena, Cliente))
        Assert.Equal("43000002", Lee.LeeCuentaContableCliente(Cadena, Cliente).Trim())
        ' Passing recargo as "False" clears it, so it reads back as 0.0.
        Assert.Equal(1, Llama(New Modifica, "ActualizaCliente", "idcliente", Cliente, "nombrefiscal", "Ferreteria Norte SL", "recargo", "False", "catalogo", "False"))
        Assert.Equal("Ferreteria Norte SL", Lee.NombreCliente(Cadena, Cliente))
        Assert.Equal(0.0, Lee.LeeRecargoCliente(Cadena, Cliente))

        Call New Borra().Cliente(Cadena, Cliente)
        ' After deletion each read falls back to an empty value: 0, an empty name and a zero
        ' discount.
        Assert.Equal(0, Lee.ExisteCliente(Cadena, Cliente))
        Assert.Equal("", Lee.NombreCliente(Cadena, Cliente))
        Assert.Equal(0, Lee.LeeDtoCliente(Cadena, Cliente))
    End Sub

    <Fact>
    Public Sub UnProveedorSeCreaSeLeeSeCambiaYSeBorra()
        Dim Proveedor As Integer = CodigoLibre("proveedores", "idproveedor")
        Dim Lee As New Existe

        ' The creation result is discarded, and only the reads below check it.
        Call New Crea().NuevoProveedor(Cadena, idproveedor:=Proveedor, nombrefiscal:="Tornilleria SA", Idformadepago:=4, Dtohabitual:=6.5, Dtopp:=2.5,
                                       Irpf:=True, Idagente:=5, Bloquear:=False)

        Assert.Equal(1, Lee.ExisteProveedor(Cadena, Proveedor))
        ' CodigoProveedor, like ExisteProveedor, gives 1 for a stored supplier and 0 after
        ' deletion.
        Assert.Equal(1, Lee.CodigoProveedor(Cadena, Proveedor))
        Assert.Equal("Tornilleria SA", Lee.NombreProveedor(Cadena, Proveedor))
        Assert.Equal(4, Lee.LeeFpagoProveedor(Cadena, Proveedor, 0))
        Assert.Equal(6.5, Lee.LeeDtoProveedor(Cadena, Proveedor))
        Assert.Equal(2.5, Lee.LeeDtoppProveedor(Cadena, Proveedor))
        Assert.Equal(5, Lee.LeeCodigoAgenteProveedor(Cadena, Proveedor))
        Assert.NotEqual(0.0, Lee.LeeIRPFProveedor(Cadena, Proveedor))
        ' Bloquear:=False reads back as 0.0, the opposite of the blocked customer.
        Assert.Equal(0.0, Lee.LeeBloqueoProveedor(Cadena, Proveedor))
        Assert.True(Lee.Ultimo(Cadena, 2) >= Proveedor)

        ' Only the name and the usual discount change; the returned row count is checked in the
        ' next test.
        Call New Modifica().ActualizaProveedor(Cadena, idproveedor:=Proveedor, nombrefiscal:="Tornilleria Nueva SA", Dtohabitual:=7)
        Assert.Equal(1, New Modifica().ActualizaCuentaContableProveedor(Cadena, Proveedor, "40000009"))
        Assert.Equal("Tornilleria Nueva SA", Lee.NombreProveedor(Cadena, Proveedor))
        Assert.Equal(7, Lee.LeeDtoProveedor(Cadena, Proveedor))
        Assert.Equal("40000009", Lee.LeeCuentaContableProveedor(Cadena, Proveedor).Trim())

        Call New Borra().Proveedor(Cadena, Proveedor)
        Assert.Equal(0, Lee.ExisteProveedor(Cadena, Proveedor))
        Assert.Equal(0, Lee.CodigoProveedor(Cadena, Proveedor))
    End Sub

    ''' <summary>
    ''' ActualizaProveedor must return 1, the number of rows it changed.
    ''' </summary>
    <Fact>
    Public Sub CambiarUnProveedorDevuelveLasFilasCambiadas()
        Dim Proveedor As Integer = CodigoLibre("proveedores", "idproveedor")

        Call New Crea().NuevoProveedor(Cadena, idproveedor:=Proveedor, nombrefiscal:="Suministros SL")
        Assert.Equal(1, New Modifica().ActualizaProveedor(Cadena, idproveedor:=Proveedor, nombrefiscal:="Suministros Norte SL"))
        Call New Borra().Proveedor(Cadena, Proveedor)
    End Sub

    ''' <summary>
    ''' 40000 is past 32767, the largest Short, so the agent code has to come back unchanged rather
    ''' than cut down to 16 bits.
    ''' </summary>
    <Fact>
    Public Sub ElAgenteDeUnClienteSeLeeAunqueSuCodigoPaseDe32767()
        Dim Cliente As Integer = CodigoLibre("clientes", "idcliente")

        Assert.Equal(1, Llama(New Crea, "NuevoCliente", "idcliente", Cliente, "nombrefiscal", "Agente Alto SL", "recargo", "False", "catalogo", "False", "idagente", 40000))
        Assert.Equal(40000, New Existe().LeeCodigoAgente(Cadena, Cliente))
        Call New Borra().Cliente(Cadena, Cliente)
    End Sub

    <Fact>
    Public Sub LosTiposDeClienteYProveedorDanSuNombre()
        Dim Nombre As String = "Mayorista " & NuevoId()
        Dim Lee As New Existe

        Call New Crea().NuevoTipoCliente(Cadena, Nombre)
        ' The new type's id is taken with LeeUltimoId on the tipocliente table, so no other type
        ' may be added between creating it and reading it.
        Assert.Equal(Nombre, Lee.NombreTipoCliente(Cadena, Lee.LeeUltimoId(Cadena, "tipocliente", 2)))
        Call New Crea().NuevoTipoProveedor(Cadena, Nombre)
        ' Supplier types use the same name and the same lookup on tipoproveedor.
        Assert.Equal(Nombre, Lee.NombreTipoProveedor(Cadena, Lee.LeeUltimoId(Cadena, "tipoproveedor", 2)))
    End Sub
End Class
