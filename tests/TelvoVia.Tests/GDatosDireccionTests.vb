Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Needs the SQL Server stand-in and the gestion1 database made by Tablas (pruebas.sh starts and
''' creates both). Each test writes its own customer or supplier, with a code no other test uses.
''' </summary>
Public Class GDatosDireccionTests

    ''' <summary>
    ''' Every test works in gestion1 with codes from 905001 up.
    ''' </summary>
    Private Const Cadena As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"

    Private Shared Sub Ejecuta(ByVal Cn As SqlConnection, ByVal Sql As String, ByVal ParamArray Valores() As Object)
        Using Cmd As New SqlCommand(Sql, Cn)
            For i As Integer = 0 To Valores.Length - 1
                Cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Searches nested controls as well, takes the first match and trims its text. If no control
    ''' has that name, indexing the empty array throws.
    ''' </summary>
    Private Shared Function Texto(ByVal Control As Control, ByVal Nombre As String) As String
        Return Control.Controls.Find(Nombre, True)(0).Text.Trim()
    End Function

    <Fact>
    Public Sub MuestraLasDireccionesDeUnClienteLeidasConSusProcedimientos()
        ' The customer's old rows are deleted first, so the test can run again on the same
        ' database.
        Const Cliente As Integer = 905001
        Using Cn As New SqlConnection(Cadena)
            Cn.Open()
            Ejecuta(Cn, "DELETE FROM clientes WHERE idcliente=@p0", Cliente)
            Ejecuta(Cn, "DELETE FROM dirreccioneviocliente WHERE idcliente=@p0", Cliente)
            ' Columns @p3 to @p8 are the commercial address and @p9 to @p14 the fiscal one. Each
            ' phone and fax differs, 961000001 to 961000004, so a swapped field fails an assert.
            Ejecuta(Cn, "INSERT INTO clientes (idcliente,cif,observaciones,direccion,cpostal,poblacion,provincia,telefono,fax," &
                        "direccionf,cpostalf,poblacionf,provinciaf,telefonof,faxf) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14)",
                    Cliente, "B12345678", "Cobrar al contado", "Calle Mayor 1", "46001", "Valencia", "Valencia", "961000001", "961000002",
                    "Avenida del Puerto 7", "46024", "Valencia", "Valencia", "961000003", "961000004")
            Ejecuta(Cn, "INSERT INTO dirreccioneviocliente (idcliente,nli,direccion,poblacion,provincia,cpostal,telefono,contacto,fax,pais) " &
                        "VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)",
                    Cliente, 2, "Poligono Sur 3", "Paterna", "Valencia", "46980", "961000005", "Almacén", "961000006", "España")
        End Using

        ' The control sits in a shown form so that its tab selection is handled as it is on
        ' screen.
        Using Ventana As New Form, Direccion As New TelvoVia.GDatosDireccion
            Ventana.Controls.Add(Direccion)
            Ventana.Show()
            ' The asserts right after setting Codigo show that setting it loads the data, so the
            ' connection has to be set first.
            Direccion.CadenaConexion = Cadena
            Direccion.Codigo = Cliente

            Assert.Equal("Calle Mayor 1", Direccion.DireccionComercial.Trim())
            Assert.Equal("46001", Direccion.CPComercial.Trim())
            Assert.Equal("Valencia", Direccion.PoblacionComercial.Trim())
            Assert.Equal("961000001", Direccion.TelefonoComercial.Trim())
            Assert.Equal("961000002", Direccion.FaxComercial.Trim())
            Assert.Equal("B12345678", Direccion.NIF.Trim())
            Assert.Equal("Cobrar al contado", Direccion.Mensaje.Trim())

            ' La pestaña fiscal se lee al elegirla.
            CType(Direccion.Controls.Find("TabControlGeneral", True)(0), TabControl).SelectedIndex = 1
            ' Gives the message loop a turn so that selecting the tab is handled before the fiscal
            ' values are read.
            Application.DoEvents()
            Assert.Equal("Avenida del Puerto 7", Direccion.DireccionFiscal.Trim())
            Assert.Equal("46024", Direccion.CPFiscal.Trim())
            ' 961000004 is faxf, the fiscal fax, not the commercial 961000002.
            Assert.Equal("961000004", Direccion.FaxFiscal.Trim())

            Direccion.VisibleTabPageDireccionEnvio = True
            Direccion.DireccionEnvio = 2
            Assert.Equal("46980", Texto(Direccion, "GlabelCPostalEnvio"))
            Assert.Equal("Paterna", Texto(Direccion, "GlabelPoblacionEnvio"))
            Assert.Equal("961000006", Texto(Direccion, "GlabelfaxEnvio"))
        End Using
    End Sub

    ''' <summary>
    ''' Tipo is set before Codigo, so the code is looked up among suppliers. No form is needed here.
    ''' </summary>
    <Fact>
    Public Sub ConTipoProveedorLeeLaDireccionDelProveedor()
        Const Proveedor As Integer = 905002
        Using Cn As New SqlConnection(Cadena)
            Cn.Open()
            Ejecuta(Cn, "DELETE FROM proveedores WHERE idproveedor=@p0", Proveedor)
            Ejecuta(Cn, "INSERT INTO proveedores (idproveedor,cif,direccion,cpostal,poblacion,provincia,telefono,fax) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)",
                    Proveedor, "A87654321", "Camino Viejo 9", "28001", "Madrid", "Madrid", "910000001", "910000002")
        End Using

        Using Direccion As New TelvoVia.GDatosDireccion
            Direccion.CadenaConexion = Cadena
            Direccion.Tipo = TelvoVia.GDatosDireccion.TipoCP.Proveedor
            Direccion.Codigo = Proveedor

            Assert.Equal("Camino Viejo 9", Direccion.DireccionComercial.Trim())
            Assert.Equal("Madrid", Direccion.ProvinciaComercial.Trim())
            Assert.Equal("A87654321", Direccion.NIF.Trim())
        End Using
    End Sub

    ''' <summary>
    ''' The same code 905003 is both a supplier and a customer, with different NIFs.
    ''' </summary>
    <Fact>
    Public Sub ConTipoProveedorLaPestanaDeEnvioDejaElNIFDelProveedor()
        Const Codigo As Integer = 905003
        Using Cn As New SqlConnection(Cadena)
            Cn.Open()
            Ejecuta(Cn, "DELETE FROM proveedores WHERE idproveedor=@p0", Codigo)
            Ejecuta(Cn, "DELETE FROM clientes WHERE idcliente=@p0", Codigo)
            ' Only the columns the assert needs are filled.
            Ejecuta(Cn, "INSERT INTO proveedores (idproveedor,cif,direccion) VALUES (@p0,@p1,@p2)", Codigo, "A11223344", "Camino Viejo 11")
            Ejecuta(Cn, "INSERT INTO clientes (idcliente,cif,direccionf) VALUES (@p0,@p1,@p2)", Codigo, "B99887766", "Avenida del Puerto 9")
        End Using

        Using Ventana As New Form, Direccion As New TelvoVia.GDatosDireccion
            Ventana.Controls.Add(Direccion)
            Ventana.Show()
            Direccion.CadenaConexion = Cadena
            Direccion.Tipo = TelvoVia.GDatosDireccion.TipoCP.Proveedor
            Direccion.Codigo = Codigo
            Direccion.VisibleTabPageDireccionEnvio = True

            ' Sin la pestaña fiscal, la 1 es la de envío.
            CType(Direccion.Controls.Find("TabControlGeneral", True)(0), TabControl).SelectedIndex = 1
            Application.DoEvents()
            ' Selecting the delivery tab must keep the supplier's A11223344, not the customer's
            ' B99887766.
            Assert.Equal("A11223344", Direccion.NIF.Trim())
        End Using
    End Sub

End Class
