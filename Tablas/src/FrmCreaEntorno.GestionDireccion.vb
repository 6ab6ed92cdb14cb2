Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the address tabs (TelvoVia.GDatosDireccion), one statement each. Every
    ''' output keeps the value sent in (GDatosDireccion sends spaces) when the customer, supplier or
    ''' shipping line is not there:
    ''' gestion_LeeDatosDireccionCliente: the commercial address, CIF and remarks (@Mensaje) of a customer.
    ''' gestion_LeeDatosDireccionProveedor: the same for a supplier.
    ''' gestion_LeeDatosDireccionFiscalCliente: the fiscal address of a customer, with its CIF and remarks.
    ''' gestion_LeeDatosDireccionEnvioCliente: shipping address @nli of customer @Codigo (table dirreccioneviocliente).
    ''' </summary>
    Private Function ProcedimientosGestionDireccion() As String()
        Return New String() {
            "CREATE PROCEDURE gestion_LeeDatosDireccionCliente(@Codigo numeric(18,0) = 0,@Direccion char(250) = '' OUTPUT,@CP char(5) = '' OUTPUT," & _
                "@Poblacion char(250) = '' OUTPUT,@Provincia char(25) = '' OUTPUT,@Telefono char(15) = '' OUTPUT,@Fax char(15) = '' OUTPUT,@CIF char(15) = '' " & _
                "OUTPUT,@Mensaje char(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Direccion = ISNULL(direccion,''),@CP = ISNULL(cpostal,''),@Poblacion = " & _
                "ISNULL(poblacion,''),@Provincia = ISNULL(provincia,''),@Telefono = ISNULL(telefono,''),@Fax = ISNULL(fax,''),@CIF = ISNULL(cif,''),@Mensaje = " & _
                "ISNULL(observaciones,'') FROM clientes WHERE idcliente=@Codigo",
            "CREATE PROCEDURE gestion_LeeDatosDireccionProveedor(@Codigo numeric(18,0) = 0,@Direccion char(250) = '' OUTPUT,@CP char(5) = '' OUTPUT," & _
                "@Poblacion char(250) = '' OUTPUT,@Provincia char(25) = '' OUTPUT,@Telefono char(15) = '' OUTPUT,@Fax char(15) = '' OUTPUT,@CIF char(15) = '' " & _
                "OUTPUT,@Mensaje char(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Direccion = ISNULL(direccion,''),@CP = ISNULL(cpostal,''),@Poblacion = " & _
                "ISNULL(poblacion,''),@Provincia = ISNULL(provincia,''),@Telefono = ISNULL(telefono,''),@Fax = ISNULL(fax,''),@CIF = ISNULL(cif,''),@Mensaje = " & _
                "ISNULL(observaciones,'') FROM proveedores WHERE idproveedor=@Codigo",
            "CREATE PROCEDURE gestion_LeeDatosDireccionFiscalCliente(@Codigo numeric(18,0) = 0,@Direccion char(250) = '' OUTPUT,@CP char(5) = '' OUTPUT," & _
                "@Poblacion char(250) = '' OUTPUT,@Provincia char(25) = '' OUTPUT,@Telefono char(15) = '' OUTPUT,@Fax char(15) = '' OUTPUT,@CIF char(15) = '' " & _
                "OUTPUT,@Mensaje char(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Direccion = ISNULL(direccionf,''),@CP = ISNULL(cpostalf,''),@Poblacion = " & _
                "ISNULL(poblacionf,''),@Provincia = ISNULL(provinciaf,''),@Telefono = ISNULL(telefonof,''),@Fax = ISNULL(faxf,''),@CIF = ISNULL(cif,''),@Mensaje = " & _
                "ISNULL(observaciones,'') FROM clientes WHERE idcliente=@Codigo",
            "CREATE PROCEDURE gestion_LeeDatosDireccionEnvioCliente(@Codigo numeric(18,0) = 0,@nli numeric(18,0) = 0,@Direccion char(250) = '' OUTPUT,@CP " & _
                "char(5) = '' OUTPUT,@Poblacion char(250) = '' OUTPUT,@Provincia char(25) = '' OUTPUT,@Telefono char(15) = '' OUTPUT,@Fax char(15) = '' OUTPUT) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Direccion = ISNULL(direccion,''),@CP = ISNULL(cpostal,''),@Poblacion = ISNULL(poblacion,''),@Provincia = " & _
                "ISNULL(provincia,''),@Telefono = ISNULL(telefono,''),@Fax = ISNULL(fax,'') FROM dirreccioneviocliente WHERE idcliente=@Codigo AND nli=@nli"}
    End Function
End Class
