Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the data layer's treasury, cash, till and form-347 methods (Zalrera.Datos Crea, Modifica, Borra,
    ''' Existe), one statement each, with the parameters the method sends, each with a default.
    ''' Bills receivable / payable (efectoscobrar, efectospagar), collections (cobros) and payments (pagos) are keyed by
    ''' ejercicio, idcentro, serie, numero, and name the document they come from in ejerciciodoc, centrodoc, seriedoc,
    ''' numerodoc (nli: the bill's line in that document). Nuevo*: insert, return the rows inserted. Actualiza* / Borra*:
    ''' update or delete by the key, return the rows touched. LeeEfecto*, LeeCobro, LeePago: the number of rows with that
    ''' key. LeeEfectosCobrar / LeeEfectosPagar (@Recibos): the number of bills of a document; UltimoEfecto*Ventas/Compras,
    ''' UltimoCobroTesoreriaVentas, UltimoPagoTesoreriaCompras: the last number of a series; UltimoEfectoFactura*: the last
    ''' bill line of a document; 0 when there is none.
    ''' The collections of a document (of document type @Tipo in cobros.tipo): LeeCobroFacturaCliente counts them,
    ''' BorraCobroFactura deletes them, ActualizaCobroFactura marks them collected (@Pagado) on @Fecha (femision); the same
    ''' for the payments of a supplier's document with LeePagoFacturaProveedor, BorraPagoFactura, ActualizaPagoFactura, and
    ''' over every type with LeeCobroFacturaProveedor / BorraCobroFacturaProveedor.
    ''' gestion_ActualizaImporteEntregado: the amount paid on account (entregado) of the document of type @Tipo: 1
    ''' presupuestoventas, 2 pedidoventas, 3 albaranventas, 4 factura, 5 facturar, 6 tickets, 7 pedidocompras, 8
    ''' albarancompras, 9 facturac.
    ''' Remittances: remesa has an identity numero, which gestion_NuevaRemesa1 returns; its lines (remesa2) are found by
    ''' numero and nli. Transfers (transferencia, @Codigo), cash boxes (caja, @idcaja), cash movements (movimientocaja,
    ''' esmovimientocaja: @idcodigo, @Registro), till openings (apertura), terminals and shifts (terminal, turno) have an
    ''' identity that their Nuevo* returns. gestion_ImporteESMovimientoCaja: the sum of the movements of type @tipo from
    ''' @DFecha to @HFecha. gestion_LeeApertura: the number of openings on the day of @fechaapertura.
    ''' Tickets: gestion_ActualizaTicketsC / gestion_Cobroticket1 overwrite the header's columns they send. A line's amount is
    ''' cantidad * precio less its dto per cent: gestion_CalculaImporteTotalTicket sums the ticket's lines,
    ''' gestion_CalculaTotalTicket those of VAT type @Iva whose article is sold by @FormaVenta (articulo.formaventa);
    ''' gestion_CalculaEntregadoTotalTicket: the header's entregado. gestion_LeeDocumentoTicket: 1 when the ticket is there,
    ''' else 0. gestion_LeeTicketAbiertos: the tickets from @FechaIni to @FechaMax whose estado is @Estado.
    ''' gestion_LeeSeccionesTPV: the sections shown on the till. gestion_LeeTerminalDefecto: the default terminal, 0 when none.
    ''' gestion_LeeTerminal / gestion_LeeTurno: the description of a terminal / shift.
    ''' Form 347: m347 holds one header a year, m3472 its declared parties by ejercicio and nli. gestion_ActualizaImporteM347L
    ''' writes only the amount of a line; gestion_BorraDeclaradosM347 deletes the year's lines; gestion_LeeExisteDeclaradoM3472:
    ''' the line of the party @clavecodigo / @nif, 0 when it has none; gestion_LeeExisteM347: the headers of the year.
    ''' gestion_LeePrimeroUnique / gestion_LeeUltimoUnique: the first (seed) and the last identity value of table
    ''' @NombreTabla, 0 when it has none. Existe (Existe.ExisteProcedimiento): the number of procedures named
    ''' @nombreprocedimiento, as ges_ / conta_ExisteProcedimiento do on their databases.
    ''' </summary>
    Private Function ProcedimientosGestionDatosTesoreria() As String()
        ' Each element is one complete CREATE PROCEDURE statement. SQL Server requires CREATE
        ' PROCEDURE to start its own batch, so whatever runs this array must send the elements one
        ' at a time and never join them into a single batch. No body in the list calls another
        ' procedure of the list, so none needs another to be created first. Every statement
        ' carries WITH ENCRYPTION, so the server stores the definition in a form that can't be
        ' read back from its catalog, and the text here is the only readable copy to edit.
        Return New String() {
            "CREATE PROCEDURE  gestion_NuevoEfectoCobrar(@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Idcentro int = 0,@Idcliente int = 0,@Idbanco int " & _
                "= 0,@Importe money = 0,@Gastos money = 0,@Impcobrado money = 0,@Gastosdedevolucion money = 0,@Naviso int = 0,@Femision datetime = '1900-01-01',@Fvto " & _
                "datetime = '1900-01-01',@Fnuevovto datetime = '1900-01-01',@Nuevoimporte money = 0,@Tipo int = 0,@Concepto nvarchar(250) = '',@Cobrado bit = false," & _
                "@Contabilizado bit = false,@Devuelto bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Nli int = " & _
                "0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO efectoscobrar " & _
                "(ejercicio,serie,numero,idcentro,idcliente,idbanco,importe,gastos,impcobrado,gastosdevolucion,naviso,femision,fvto,fnuevovto,nuevoimporte,tipo," & _
                "concepto,cobrado,contabilizado,devuelto,fpago,remesa,numerocheque,cta,nli,ejerciciodoc,centrodoc,seriedoc,numerodoc) VALUES (@Ejercicio,@Serie," & _
                "@Numero,@Idcentro,@Idcliente,@Idbanco,@Importe,@Gastos,@Impcobrado,@Gastosdedevolucion,@Naviso,@Femision,@Fvto,@Fnuevovto,@Nuevoimporte,@Tipo," & _
                "@Concepto,@Cobrado,@Contabilizado,@Devuelto,@Idfpago,@Remesa,@Numerocheque,@Cta,@Nli,@Ejerciciodoc,@Centrodoc,@Seriedoc,@Numerodoc) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEfectoCobrar(@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Idcentro int = 0,@Idcliente int = 0,@Idbanco " & _
                "int = 0,@Importe money = 0,@Gastos money = 0,@Impcobrado money = 0,@Gastosdedevolucion money = 0,@Naviso int = 0,@Femision datetime = '1900-01-01'," & _
                "@Fvto datetime = '1900-01-01',@Fnuevovto datetime = '1900-01-01',@Nuevoimporte money = 0,@Tipo int = 0,@Concepto nvarchar(250) = '',@Cobrado bit = " & _
                "false,@Contabilizado bit = false,@Devuelto bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Nli " & _
                "int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE efectoscobrar " & _
                "SET idcliente = @Idcliente,idbanco = @Idbanco,importe = @Importe,gastos = @Gastos,impcobrado = @Impcobrado,gastosdevolucion = @Gastosdedevolucion," & _
                "naviso = @Naviso,femision = @Femision,fvto = @Fvto,fnuevovto = @Fnuevovto,nuevoimporte = @Nuevoimporte,tipo = @Tipo,concepto = @Concepto,cobrado = " & _
                "@Cobrado,contabilizado = @Contabilizado,devuelto = @Devuelto,fpago = @Idfpago,remesa = @Remesa,numerocheque = @Numerocheque,cta = @Cta,nli = @Nli," & _
                "ejerciciodoc = @Ejerciciodoc,centrodoc = @Centrodoc,seriedoc = @Seriedoc,numerodoc = @Numerodoc WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro " & _
                "AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEfectoPagar(@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Idcentro int = 0,@Idproveedor int = 0,@Idbanco int " & _
                "= 0,@Importe money = 0,@Gastos money = 0,@Impcobrado money = 0,@Gastosdedevolucion money = 0,@Naviso int = 0,@Femision datetime = '1900-01-01',@Fvto " & _
                "datetime = '1900-01-01',@Fnuevovto datetime = '1900-01-01',@Nuevoimporte money = 0,@Tipo int = 0,@Concepto nvarchar(250) = '',@Cobrado bit = false," & _
                "@Contabilizado bit = false,@Devuelto bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Nli int = " & _
                "0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO efectospagar " & _
                "(ejercicio,serie,numero,idcentro,idproveedor,idbanco,importe,gastos,imppagado,gastosdevolucion,naviso,femision,fvto,fnuevovto,nuevoimporte,tipo," & _
                "concepto,cobrado,contabilizado,devuelto,fpago,remesa,numerocheque,cta,nli,ejerciciodoc,centrodoc,seriedoc,numerodoc) VALUES (@Ejercicio,@Serie," & _
                "@Numero,@Idcentro,@Idproveedor,@Idbanco,@Importe,@Gastos,@Impcobrado,@Gastosdedevolucion,@Naviso,@Femision,@Fvto,@Fnuevovto,@Nuevoimporte,@Tipo," & _
                "@Concepto,@Cobrado,@Contabilizado,@Devuelto,@Idfpago,@Remesa,@Numerocheque,@Cta,@Nli,@Ejerciciodoc,@Centrodoc,@Seriedoc,@Numerodoc) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEfectoCobrar(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DELETE FROM efectoscobrar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEfectoPagar(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DELETE FROM efectospagar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeEfectoCobrar(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM efectoscobrar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_LeeEfectoPagar(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM efectospagar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_LeeEfectosCobrar(@Centro int = 0,@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Recibos int = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @Recibos = (SELECT COUNT(*) FROM efectoscobrar WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Centro AND seriedoc " & _
                "= @Serie AND numerodoc = @Numero)",
            "CREATE PROCEDURE  gestion_LeeEfectosPagar(@Centro int = 0,@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Recibos int = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @Recibos = (SELECT COUNT(*) FROM efectospagar WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Centro AND seriedoc = " & _
                "@Serie AND numerodoc = @Numero)",
            "CREATE PROCEDURE  gestion_UltimoEfectoCobrarVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Ultimo int = 0 OUTPUT) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(numero) FROM efectoscobrar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie),0)",
            "CREATE PROCEDURE  gestion_UltimoEfectoPagarCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Ultimo int = 0 OUTPUT) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(numero) FROM efectospagar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie),0)",
            "CREATE PROCEDURE  gestion_UltimoEfectoFacturaCobrarVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0,@Ultimo int = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(nli) FROM efectoscobrar WHERE ejerciciodoc = @Ejercicio AND centrodoc = " & _
                "@Centro AND seriedoc = @Serie AND numerodoc = @Numero),0)",
            "CREATE PROCEDURE  gestion_UltimoEfectoFacturaPagarCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0,@Ultimo int = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(nli) FROM efectospagar WHERE ejerciciodoc = @Ejercicio AND centrodoc = " & _
                "@Centro AND seriedoc = @Serie AND numerodoc = @Numero),0)",
            "CREATE PROCEDURE  gestion_NuevoCobro(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Idcliente int = 0,@Idbanco int = 0," & _
                "@Importe money = 0,@Impcobrado money = 0,@Femision datetime = '1900-01-01',@Fvto datetime = '1900-01-01',@Tipo int = 0,@Concepto nvarchar(250) = ''," & _
                "@Cobrado bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Gastos money = 0,@Documento " & _
                "nvarchar(250) = '',@Nli int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO cobros (ejercicio,idcentro,serie,numero,idcliente,idbanco,importe,impcobrado,femision,fvto,tipo,concepto,cobrado,idfpago,remesa," & _
                "numerocheque,cta,gastos,documento,nli,ejerciciodoc,centrodoc,seriedoc,numerodoc) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Idbanco," & _
                "@Importe,@Impcobrado,@Femision,@Fvto,@Tipo,@Concepto,@Cobrado,@Idfpago,@Remesa,@Numerocheque,@Cta,@Gastos,@Documento,@Nli,@Ejerciciodoc,@Centrodoc," & _
                "@Seriedoc,@Numerodoc) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCobro(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Idcliente int = 0,@Idbanco int = 0," & _
                "@Importe money = 0,@Impcobrado money = 0,@Femision datetime = '1900-01-01',@Fvto datetime = '1900-01-01',@Tipo int = 0,@Concepto nvarchar(250) = ''," & _
                "@Cobrado bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Gastos money = 0,@Documento " & _
                "nvarchar(250) = '',@Nli int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE cobros SET idcliente = @Idcliente,idbanco = @Idbanco,importe = @Importe,impcobrado = @Impcobrado,femision = @Femision,fvto = @Fvto,tipo = " & _
                "@Tipo,concepto = @Concepto,cobrado = @Cobrado,idfpago = @Idfpago,remesa = @Remesa,numerocheque = @Numerocheque,cta = @Cta,gastos = @Gastos,documento " & _
                "= @Documento,nli = @Nli,ejerciciodoc = @Ejerciciodoc,centrodoc = @Centrodoc,seriedoc = @Seriedoc,numerodoc = @Numerodoc WHERE ejercicio = @Ejercicio " & _
                "AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraCobro(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DELETE FROM cobros WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeCobro(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE " & _
                "@Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM cobros WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero) " & _
                "RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_UltimoCobroTesoreriaVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Ultimo int = 0 OUTPUT) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(numero) FROM cobros WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie),0)",
            "CREATE PROCEDURE  gestion_NuevoPago(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Idproveedor int = 0,@Idbanco int = 0," & _
                "@Importe money = 0,@Impcobrado money = 0,@Femision datetime = '1900-01-01',@Fvto datetime = '1900-01-01',@Tipo int = 0,@Concepto nvarchar(250) = ''," & _
                "@Cobrado bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Gastos money = 0,@Documento " & _
                "nvarchar(250) = '',@Nli int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO pagos (ejercicio,idcentro,serie,numero,idproveedor,idbanco,importe,impcobrado,femision,fvto,tipo,concepto,cobrado,idfpago,remesa," & _
                "numerocheque,cta,gastos,documento,nli,ejerciciodoc,centrodoc,seriedoc,numerodoc) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idproveedor,@Idbanco," & _
                "@Importe,@Impcobrado,@Femision,@Fvto,@Tipo,@Concepto,@Cobrado,@Idfpago,@Remesa,@Numerocheque,@Cta,@Gastos,@Documento,@Nli,@Ejerciciodoc,@Centrodoc," & _
                "@Seriedoc,@Numerodoc) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPago(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Idproveedor int = 0,@Idbanco int = " & _
                "0,@Importe money = 0,@Impcobrado money = 0,@Femision datetime = '1900-01-01',@Fvto datetime = '1900-01-01',@Tipo int = 0,@Concepto nvarchar(250) = ''," & _
                "@Cobrado bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque nvarchar(250) = '',@Cta nvarchar(250) = '',@Gastos money = 0,@Documento " & _
                "nvarchar(250) = '',@Nli int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE pagos SET idproveedor = @Idproveedor,idbanco = @Idbanco,importe = @Importe,impcobrado = @Impcobrado,femision = @Femision,fvto = @Fvto,tipo = " & _
                "@Tipo,concepto = @Concepto,cobrado = @Cobrado,idfpago = @Idfpago,remesa = @Remesa,numerocheque = @Numerocheque,cta = @Cta,gastos = @Gastos,documento " & _
                "= @Documento,nli = @Nli,ejerciciodoc = @Ejerciciodoc,centrodoc = @Centrodoc,seriedoc = @Seriedoc,numerodoc = @Numerodoc WHERE ejercicio = @Ejercicio " & _
                "AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPago(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DELETE FROM pagos WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeePago(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE " & _
                "@Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM pagos WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero) " & _
                "RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_UltimoPagoTesoreriaCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Ultimo int = 0 OUTPUT) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(numero) FROM pagos WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie),0)",
            "CREATE PROCEDURE  gestion_LeeCobroFacturaCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0,@Tipo int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM cobros WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Centro " & _
                "AND seriedoc = @Serie AND numerodoc = @Numero AND tipo = @Tipo) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_LeeCobroFacturaProveedor(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM pagos WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Centro AND seriedoc = " & _
                "@Serie AND numerodoc = @Numero) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_LeePagoFacturaProveedor(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero int = 0,@Tipo int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM pagos WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Centro " & _
                "AND seriedoc = @Serie AND numerodoc = @Numero AND tipo = @Tipo) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_BorraCobroFactura(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Tipo int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM cobros WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Idcentro AND seriedoc = @Serie AND numerodoc = " & _
                "@Numero AND tipo = @Tipo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPagoFactura(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Tipo int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM pagos WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Idcentro AND seriedoc = @Serie AND numerodoc = " & _
                "@Numero AND tipo = @Tipo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraCobroFacturaProveedor(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM pagos WHERE ejerciciodoc = @Ejercicio AND centrodoc = @Idcentro AND seriedoc = @Serie AND numerodoc = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCobroFactura(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Fecha datetime = " & _
                "'1900-01-01',@Pagado bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cobros SET cobrado = @Pagado,femision = @Fecha WHERE ejerciciodoc = " & _
                "@Ejercicio AND centrodoc = @Idcentro AND seriedoc = @Serie AND numerodoc = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPagoFactura(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero int = 0,@Fecha datetime = " & _
                "'1900-01-01',@Pagado bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pagos SET cobrado = @Pagado,femision = @Fecha WHERE ejerciciodoc = " & _
                "@Ejercicio AND centrodoc = @Idcentro AND seriedoc = @Serie AND numerodoc = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaImporteEntregado(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@numero int = 0,@Impcobrado money = 0," & _
                "@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo = 1 UPDATE presupuestoventas SET entregado = @Impcobrado WHERE ejercicio = @Ejercicio AND " & _
                "idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 2 UPDATE pedidoventas SET entregado = @Impcobrado WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 3 UPDATE albaranventas SET entregado = @Impcobrado WHERE " & _
                "ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 4 UPDATE factura SET entregado = @Impcobrado " & _
                "WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 5 UPDATE facturar SET entregado = " & _
                "@Impcobrado WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 6 UPDATE tickets SET " & _
                "entregado = @Impcobrado WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = 7 UPDATE " & _
                "pedidocompras SET entregado = @Impcobrado WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE IF @Tipo = " & _
                "8 UPDATE albarancompras SET entregado = @Impcobrado WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero ELSE " & _
                "IF @Tipo = 9 UPDATE facturac SET entregado = @Impcobrado WHERE ejercicio = @Ejercicio AND idcentro = @centro AND serie = @Serie AND numero = @numero " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaRemesa1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@femision datetime = '1900-01-01',@fvto datetime = " & _
                "'1900-01-01',@nrecibos int = 0,@descripcion nvarchar(250) = '',@idbanco int = 0,@importe money = 0,@gastos money = 0,@contabilizar int = 0,@pagado " & _
                "bit = false,@tiporemesa int = 0,@observaciones nvarchar(1000) = '',@idcliente int = 0,@idagente int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO remesa (ejercicio,idcentro,serie,femision,fvto,nrecibos,descripcion,idbanco,importe,gastos,contabilizar,pagado,tiporemesa,observaciones," & _
                "idcliente,idagente) VALUES (@Ejercicio,@Idcentro,@Serie,@femision,@fvto,@nrecibos,@descripcion,@idbanco,@importe,@gastos,@contabilizar,@pagado," & _
                "@tiporemesa,@observaciones,@idcliente,@idagente) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaRemesaC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@femision datetime = " & _
                "'1900-01-01',@fvto datetime = '1900-01-01',@nrecibos int = 0,@descripcion nvarchar(250) = '',@idbanco int = 0,@importe money = 0,@gastos money = 0," & _
                "@contabilizar int = 0,@pagado bit = false,@tiporemesa int = 0,@observaciones nvarchar(1000) = '',@idcliente int = 0,@idagente int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE remesa SET ejercicio = @Ejercicio,idcentro = @Idcentro,serie = @Serie,femision = @femision,fvto = @fvto,nrecibos " & _
                "= @nrecibos,descripcion = @descripcion,idbanco = @idbanco,importe = @importe,gastos = @gastos,contabilizar = @contabilizar,pagado = @pagado," & _
                "tiporemesa = @tiporemesa,observaciones = @observaciones,idcliente = @idcliente,idagente = @idagente WHERE numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraRemesaC(@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM remesa WHERE numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeRemesa(@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) " & _
                "FROM remesa WHERE numero = @Numero) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_NuevoRemesa2(@Ejercicio int = 0,@idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli numeric(18,0) = 0," & _
                "@idcliente int = 0,@femision datetime = '1900-01-01',@fvto datetime = '1900-01-01',@idfpago int = 0,@idbanco int = 0,@impcobrado money = 0," & _
                "@numerocheque nvarchar(250) = '',@cta nvarchar(250) = '',@gastos money = 0,@documento nvarchar(250) = '',@tipodoc int = 0,@pagado bit = false," & _
                "@Ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO remesa2 " & _
                "(ejercicio,idcentro,serie,numero,nli,idcliente,femision,fvto,idfpago,idbanco,impcobrado,numerocheque,cta,gastos,documento,tipodoc,pagado,ejerdoc," & _
                "centrodoc,seriedoc,numerodoc) VALUES (@Ejercicio,@idcentro,@Serie,@Numero,@Nli,@idcliente,@femision,@fvto,@idfpago,@idbanco,@impcobrado,@numerocheque," & _
                "@cta,@gastos,@documento,@tipodoc,@pagado,@Ejerdoc,@centrodoc,@seriedoc,@numerodoc) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaRemesaL(@Ejercicio int = 0,@idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli numeric(18,0) = 0," & _
                "@idcliente int = 0,@femision datetime = '1900-01-01',@fvto datetime = '1900-01-01',@idfpago int = 0,@idbanco int = 0,@impcobrado money = 0," & _
                "@numerocheque nvarchar(250) = '',@cta nvarchar(250) = '',@gastos money = 0,@documento nvarchar(250) = '',@tipodoc int = 0,@pagado bit = false," & _
                "@Ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE remesa2 SET " & _
                "idcliente = @idcliente,femision = @femision,fvto = @fvto,idfpago = @idfpago,idbanco = @idbanco,impcobrado = @impcobrado,numerocheque = @numerocheque," & _
                "cta = @cta,gastos = @gastos,documento = @documento,tipodoc = @tipodoc,pagado = @pagado,ejerdoc = @Ejerdoc,centrodoc = @centrodoc,seriedoc = @seriedoc," & _
                "numerodoc = @numerodoc WHERE ejercicio = @Ejercicio AND idcentro = @idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaRemesa(@Numero numeric(18,0) = 0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM remesa2 " & _
                "WHERE numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliRemesa(@Numero numeric(18,0) = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT " & _
                "MAX(nli) FROM remesa2 WHERE numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_NuevaTransferencia(@fecha datetime = '1900-01-01',@fechaemision datetime = '1900-01-01',@idcargo int = 0,@idgastos int = 0," & _
                "@idbanco int = 0,@idestado int = 0,@observaciones nvarchar(1000) = '',@referencia nvarchar(250) = '',@importe money = 0,@idconcepto int = 0,@concepto " & _
                "nvarchar(250) = '',@nombre nvarchar(250) = '',@domicilio nvarchar(250) = '',@ccc nvarchar(250) = '',@cpostal nvarchar(250) = '',@plaza nvarchar(250) " & _
                "= '',@provincia nvarchar(250) = '',@cta nvarchar(250) = '',@gastos money = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO transferencia (fecha," & _
                "fechaemision,idcargo,idgastos,idbanco,idestado,observaciones,referencia,importe,idconcepto,concepto,nombre,domicilio,ccc,cpostal,plaza,provincia,cta," & _
                "gastos) VALUES (@fecha,@fechaemision,@idcargo,@idgastos,@idbanco,@idestado,@observaciones,@referencia,@importe,@idconcepto,@concepto,@nombre," & _
                "@domicilio,@ccc,@cpostal,@plaza,@provincia,@cta,@gastos) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaTransferencia(@Codigo int = 0,@fecha datetime = '1900-01-01',@fechaemision datetime = '1900-01-01',@idcargo int = " & _
                "0,@idgastos int = 0,@idbanco int = 0,@idestado int = 0,@observaciones nvarchar(1000) = '',@referencia nvarchar(250) = '',@importe money = 0," & _
                "@idconcepto int = 0,@concepto nvarchar(250) = '',@nombre nvarchar(250) = '',@domicilio nvarchar(250) = '',@ccc nvarchar(250) = '',@cpostal " & _
                "nvarchar(250) = '',@plaza nvarchar(250) = '',@provincia nvarchar(250) = '',@cta nvarchar(250) = '',@gastos money = 0) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON UPDATE transferencia SET fecha = @fecha,fechaemision = @fechaemision,idcargo = @idcargo,idgastos = @idgastos,idbanco = @idbanco,idestado = " & _
                "@idestado,observaciones = @observaciones,referencia = @referencia,importe = @importe,idconcepto = @idconcepto,concepto = @concepto,nombre = @nombre," & _
                "domicilio = @domicilio,ccc = @ccc,cpostal = @cpostal,plaza = @plaza,provincia = @provincia,cta = @cta,gastos = @gastos WHERE idcodigo = @Codigo " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTransferencia(@Codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM transferencia WHERE idcodigo = @Codigo " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaCaja(@descripcion nvarchar(250) = '',@fechacaja datetime = '1900-01-01',@fechacierre datetime = '1900-01-01'," & _
                "@seriefactura char(4) = '',@nfactura int = 0,@prinumero int = 0,@ultnumero int = 0,@seriet char(4) = '',@seriealbaan char(4) = '',@nalbaran int = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO caja (descripcion,fechacaja,fechacierre,seriefactura,nfactura,prinumero,ultnumero,seriet,seriealbaan," & _
                "nalbaran) VALUES (@descripcion,@fechacaja,@fechacierre,@seriefactura,@nfactura,@prinumero,@ultnumero,@seriet,@seriealbaan,@nalbaran) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaCaja(@idcaja int = 0,@descripcion nvarchar(250) = '',@fechacaja datetime = '1900-01-01',@fechacierre datetime = " & _
                "'1900-01-01',@seriefactura char(4) = '',@nfactura int = 0,@prinumero int = 0,@ultnumero int = 0,@seriet char(4) = '',@seriealbaan char(4) = ''," & _
                "@nalbaran int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE caja SET descripcion = @descripcion,fechacaja = @fechacaja,fechacierre = @fechacierre," & _
                "seriefactura = @seriefactura,nfactura = @nfactura,prinumero = @prinumero,ultnumero = @ultnumero,seriet = @seriet,seriealbaan = @seriealbaan,nalbaran " & _
                "= @nalbaran WHERE idcaja = @idcaja RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraCaja(@idcaja int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM caja WHERE idcaja = @idcaja RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoMovimientoCaja(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@idcaja int = 0,@fecha datetime " & _
                "= '1900-01-01',@idfp int = 0,@concepto nvarchar(250) = '',@idagente int = 0,@importe money = 0,@obs nvarchar(1000) = '',@cta nvarchar(250) = '',@nli " & _
                "int = 0,@importeinicio money = 0,@importefinal money = 0,@idalmacen int = 0,@idterminal int = 0,@idbanco int = 0,@referencia nvarchar(250) = '',@modo " & _
                "int = 0,@clipro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO movimientocaja (ejercicio,idcentro,serie,numero,idcaja,fecha,idfp,concepto," & _
                "idagente,importe,obs,cta,nli,importeinicio,importefinal,idalmacen,idterminal,idbanco,referencia,modo,clipro) VALUES (@ejercicio,@centro,@serie," & _
                "@numero,@idcaja,@fecha,@idfp,@concepto,@idagente,@importe,@obs,@cta,@nli,@importeinicio,@importefinal,@idalmacen,@idterminal,@idbanco,@referencia," & _
                "@modo,@clipro) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaMovimientoCaja(@idcodigo int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@idcaja " & _
                "int = 0,@fecha datetime = '1900-01-01',@idfp int = 0,@concepto nvarchar(250) = '',@idagente int = 0,@importe money = 0,@obs nvarchar(1000) = '',@cta " & _
                "nvarchar(250) = '',@nli int = 0,@importeinicio money = 0,@importefinal money = 0,@idalmacen int = 0,@idterminal int = 0,@idbanco int = 0,@referencia " & _
                "nvarchar(250) = '',@modo int = 0,@clipro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE movimientocaja SET ejercicio = @ejercicio,idcentro = " & _
                "@centro,serie = @serie,numero = @numero,idcaja = @idcaja,fecha = @fecha,idfp = @idfp,concepto = @concepto,idagente = @idagente,importe = @importe,obs " & _
                "= @obs,cta = @cta,nli = @nli,importeinicio = @importeinicio,importefinal = @importefinal,idalmacen = @idalmacen,idterminal = @idterminal,idbanco = " & _
                "@idbanco,referencia = @referencia,modo = @modo,clipro = @clipro WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraMovimientoCaja(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM movimientocaja WHERE idcodigo = " & _
                "@idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoESMovimientoCaja(@tipo int = 0,@concepto nvarchar(250) = '',@documento nvarchar(250) = '',@importe money = 0," & _
                "@idproveedor int = 0,@idcliente int = 0,@idfpago int = 0,@fecha datetime = '1900-01-01',@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO esmovimientocaja (tipo,concepto,documento,importe,idproveedor,idcliente,idfpago,fecha,idusuario) VALUES (@tipo,@concepto,@documento,@importe," & _
                "@idproveedor,@idcliente,@idfpago,@fecha,@idusuario) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaESMovimientoCaja(@idcodigo int = 0,@tipo int = 0,@concepto nvarchar(250) = '',@documento nvarchar(250) = ''," & _
                "@importe money = 0,@idproveedor int = 0,@idcliente int = 0,@idfpago int = 0,@fecha datetime = '1900-01-01',@idusuario int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE esmovimientocaja SET tipo = @tipo,concepto = @concepto,documento = @documento,importe = @importe,idproveedor = @idproveedor," & _
                "idcliente = @idcliente,idfpago = @idfpago,fecha = @fecha,idusuario = @idusuario WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_EliminaESMovimientoCaja(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM esmovimientocaja WHERE idcodigo = " & _
                "@Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ImporteESMovimientoCaja(@tipo int = 0,@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(importe) FROM esmovimientocaja WHERE tipo = @tipo AND fecha >= @DFecha " & _
                "AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_NuevoApertura(@idcentro int = 0,@idcaja int = 0,@apertura bit = false,@fechaapertura datetime = '1900-01-01'," & _
                "@idusuarioapertura int = 0,@fechacierre datetime = '1900-01-01',@idusuariocierre int = 0,@cierre bit = false,@A1c int = 0,@A2c int = 0,@A5c int = 0," & _
                "@A10c int = 0,@A20c int = 0,@A50c int = 0,@A1e int = 0,@A2e int = 0,@A5e int = 0,@A10e int = 0,@A20e int = 0,@A50e int = 0,@A100e int = 0,@A200e int " & _
                "= 0,@A500e int = 0,@C1c int = 0,@C2c int = 0,@C5c int = 0,@C10c int = 0,@C20c int = 0,@C50c int = 0,@C1e int = 0,@C2e int = 0,@C5e int = 0,@C10e int " & _
                "= 0,@C20e int = 0,@C50e int = 0,@C100e int = 0,@C200e int = 0,@C500e int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO apertura (idcentro,idcaja," & _
                "apertura,fechaapertura,idusuarioapertura,fechacierre,idusuariocierre,cierre,a1c,a2c,a5c,a10c,a20c,a50c,a1e,a2e,a5e,a10e,a20e,a50e,a100e,a200e,a500e," & _
                "c1c,c2c,c5c,c10c,c20c,c50c,c1e,c2e,c5e,c10e,c20e,c50e,c100e,c200e,c500e) VALUES (@idcentro,@idcaja,@apertura,@fechaapertura,@idusuarioapertura," & _
                "@fechacierre,@idusuariocierre,@cierre,@A1c,@A2c,@A5c,@A10c,@A20c,@A50c,@A1e,@A2e,@A5e,@A10e,@A20e,@A50e,@A100e,@A200e,@A500e,@C1c,@C2c,@C5c,@C10c," & _
                "@C20c,@C50c,@C1e,@C2e,@C5e,@C10e,@C20e,@C50e,@C100e,@C200e,@C500e) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaApertura(@idcodigo int = 0,@idcentro int = 0,@idcaja int = 0,@apertura bit = false,@fechaapertura datetime = " & _
                "'1900-01-01',@idusuarioapertura int = 0,@fechacierre datetime = '1900-01-01',@idusuariocierre int = 0,@cierre bit = false,@A1c int = 0,@A2c int = 0," & _
                "@A5c int = 0,@A10c int = 0,@A20c int = 0,@A50c int = 0,@A1e int = 0,@A2e int = 0,@A5e int = 0,@A10e int = 0,@A20e int = 0,@A50e int = 0,@A100e int = " & _
                "0,@A200e int = 0,@A500e int = 0,@C1c int = 0,@C2c int = 0,@C5c int = 0,@C10c int = 0,@C20c int = 0,@C50c int = 0,@C1e int = 0,@C2e int = 0,@C5e int = " & _
                "0,@C10e int = 0,@C20e int = 0,@C50e int = 0,@C100e int = 0,@C200e int = 0,@C500e int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE apertura SET " & _
                "idcentro = @idcentro,idcaja = @idcaja,apertura = @apertura,fechaapertura = @fechaapertura,idusuarioapertura = @idusuarioapertura,fechacierre = " & _
                "@fechacierre,idusuariocierre = @idusuariocierre,cierre = @cierre,a1c = @A1c,a2c = @A2c,a5c = @A5c,a10c = @A10c,a20c = @A20c,a50c = @A50c,a1e = @A1e," & _
                "a2e = @A2e,a5e = @A5e,a10e = @A10e,a20e = @A20e,a50e = @A50e,a100e = @A100e,a200e = @A200e,a500e = @A500e,c1c = @C1c,c2c = @C2c,c5c = @C5c,c10c = " & _
                "@C10c,c20c = @C20c,c50c = @C50c,c1e = @C1e,c2e = @C2e,c5e = @C5e,c10e = @C10e,c20e = @C20e,c50e = @C50e,c100e = @C100e,c200e = @C200e,c500e = @C500e " & _
                "WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeApertura(@fechaapertura datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = " & _
                "(SELECT COUNT(*) FROM apertura WHERE YEAR(fechaapertura) = YEAR(@fechaapertura) AND MONTH(fechaapertura) = MONTH(@fechaapertura) AND " & _
                "DAY(fechaapertura) = DAY(@fechaapertura)) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_ActualizaTicketsC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Serieoferta char(4) = " & _
                "'',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = '',@Numeropedido numeric(18,0) = 0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) " & _
                "= 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha " & _
                "datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false," & _
                "@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = " & _
                "0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor " & _
                "int = 0,@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01'," & _
                "@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio " & _
                "datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion " & _
                "datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0," & _
                "@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 " & _
                "money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 " & _
                "money = 0,@irpf7 money = 0,@asunto nvarchar(250) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion " & _
                "datetime = '1900-01-01',@estado int = 0,@abono bit = false,@fectope datetime = '1900-01-01',@idtipoporte int = 0,@idusuario int = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON UPDATE tickets SET serieoferta = @Serieoferta,numerooferta = @Numerooferta,seriepedido = @Seriepedido,numeropedido = @Numeropedido," & _
                "seriealbaran = @Seriealbaran,numeroalbaran = @Numeroalbaran,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = " & _
                "@Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = @Facturado,contabilizado = " & _
                "@Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = " & _
                "@Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = @Idmoneda,kilos = @Kilos,completo = @Completo,idzona = " & _
                "@Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = @Pverde,reqfinanciero = @Reqfinanciero," & _
                "fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = " & _
                "@fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = " & _
                "@idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico," & _
                "fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3," & _
                "iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,irq1 = @irq1,irq2 = @irq2,irq3 = @irq3,irq4 = @irq4,irq5 = @irq5,irq6 = @irq6,irq7 = @irq7,irpf1 " & _
                "= @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,asunto = @asunto,personacontacto = " & _
                "@personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,abono = @abono,fectope = @fectope,idtipoporte = " & _
                "@idtipoporte,idusuario = @idusuario WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_Cobroticket1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Seriealbaran char(4) = ''," & _
                "@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Idfpago int = 0,@Fecha " & _
                "datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = false,@Pagado bit = false,@Idagente1 int = 0,@caja " & _
                "int = 0,@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0," & _
                "@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tickets SET seriealbaran = " & _
                "@Seriealbaran,numeroalbaran = @Numeroalbaran,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,idfpago = @Idfpago," & _
                "fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = @Facturado,pagado = @Pagado,idagente1 = @Idagente1,caja = @caja,bi1 " & _
                "= @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = " & _
                "@iva6,iva7 = @iva7 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Total float = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM tickets2 WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Total float = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM tickets WHERE ejercicio = @Ejercicio AND idcentro = " & _
                "@Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = 0," & _
                "@FormaVenta int = 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) " & _
                "FROM tickets2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva AND idarticulo IN (SELECT " & _
                "idcodigo FROM articulo WHERE formaventa = @FormaVenta)),0)",
            "CREATE PROCEDURE  gestion_LeeDocumentoTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON IF EXISTS (SELECT * FROM tickets WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero) RETURN 1 " & _
                "ELSE RETURN 0",
            "CREATE PROCEDURE  gestion_LeeTicketAbiertos(@FechaIni datetime = '1900-01-01',@FechaMax datetime = '1900-01-01',@Estado bit = false,@Canticket int = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Canticket = (SELECT COUNT(*) FROM tickets WHERE fecha >= @FechaIni AND fecha <= @FechaMax AND estado " & _
                "= @Estado)",
            "CREATE PROCEDURE  gestion_LeeSeccionesTPV(@TotalVisibleTpv int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @TotalVisibleTpv = (SELECT COUNT(*) " & _
                "FROM seccion WHERE visibletpv = 1)",
            "CREATE PROCEDURE  gestion_NuevoTerminal(@descripcion nvarchar(250) = '',@defecto bit = false,@comercial int = 0,@horainicio datetime = '1900-01-01'," & _
                "@horafinal datetime = '1900-01-01',@tarifa int = 0,@idcentro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO terminal (descripcion,defecto," & _
                "comercial,horainicio,horafinal,tarifa,idcentro) VALUES (@descripcion,@defecto,@comercial,@horainicio,@horafinal,@tarifa,@idcentro) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaTerminal(@idcodigo int = 0,@descripcion nvarchar(250) = '',@defecto bit = false,@comercial int = 0,@horainicio " & _
                "datetime = '1900-01-01',@horafinal datetime = '1900-01-01',@tarifa int = 0,@idcentro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE terminal SET " & _
                "descripcion = @descripcion,defecto = @defecto,comercial = @comercial,horainicio = @horainicio,horafinal = @horafinal,tarifa = @tarifa,idcentro = " & _
                "@idcentro WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeTerminal(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Nombre = " & _
                "descripcion FROM terminal WHERE idcodigo = @Codigo",
            "CREATE PROCEDURE  gestion_LeeTerminalDefecto(@terminal int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @terminal = ISNULL((SELECT MIN(idcodigo) " & _
                "FROM terminal WHERE defecto = 1),0)",
            "CREATE PROCEDURE  gestion_NuevoTurno(@descripcion nvarchar(250) = '',@desdefec datetime = '1900-01-01',@hastafec datetime = '1900-01-01') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO turno (descripcion,desdefec,hastafec) VALUES (@descripcion,@desdefec,@hastafec) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaTurno(@idcodigo int = 0,@descripcion nvarchar(250) = '',@desdefec datetime = '1900-01-01',@hastafec datetime = " & _
                "'1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE turno SET descripcion = @descripcion,desdefec = @desdefec,hastafec = @hastafec WHERE idcodigo " & _
                "= @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeTurno(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Nombre = descripcion " & _
                "FROM turno WHERE idcodigo = @Codigo",
            "CREATE PROCEDURE  gestion_NuevoM347(@Ejercicio int = 0,@tipo nvarchar(250) = '',@nif nvarchar(250) = '',@total money = 0,@idmodo int = 0,@tiposoporte " & _
                "bit = false,@tipoimpreso bit = false,@complementaria bit = false,@sustitutiva bit = false,@numeroanterior nvarchar(250) = '',@c01 int = 0,@c02 money " & _
                "= 0,@c03 int = 0,@c04 int = 0,@c05 int = 0,@c06 int = 0,@c07 nvarchar(250) = '',@fecha datetime = '1900-01-01',@delegacion int = 0,@administracion " & _
                "int = 0,@codadmin int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO m347 (ejercicio,tipo,nif,total,idmodo,tiposoporte,tipoimpreso,complementaria," & _
                "sustitutiva,numeroanterior,c01,c02,c03,c04,c05,c06,c07,fecha,delegacion,administracion,codadmin) VALUES (@Ejercicio,@tipo,@nif,@total,@idmodo," & _
                "@tiposoporte,@tipoimpreso,@complementaria,@sustitutiva,@numeroanterior,@c01,@c02,@c03,@c04,@c05,@c06,@c07,@fecha,@delegacion,@administracion," & _
                "@codadmin) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaM347(@Ejercicio int = 0,@tipo nvarchar(250) = '',@nif nvarchar(250) = '',@total money = 0,@idmodo int = 0," & _
                "@tiposoporte bit = false,@tipoimpreso bit = false,@complementaria bit = false,@sustitutiva bit = false,@numeroanterior nvarchar(250) = '',@c01 int = " & _
                "0,@c02 money = 0,@c03 int = 0,@c04 int = 0,@c05 int = 0,@c06 int = 0,@c07 nvarchar(250) = '',@fecha datetime = '1900-01-01',@delegacion int = 0," & _
                "@administracion int = 0,@codadmin int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE m347 SET tipo = @tipo,nif = @nif,total = @total,idmodo = @idmodo," & _
                "tiposoporte = @tiposoporte,tipoimpreso = @tipoimpreso,complementaria = @complementaria,sustitutiva = @sustitutiva,numeroanterior = @numeroanterior," & _
                "c01 = @c01,c02 = @c02,c03 = @c03,c04 = @c04,c05 = @c05,c06 = @c06,c07 = @c07,fecha = @fecha,delegacion = @delegacion,administracion = @administracion," & _
                "codadmin = @codadmin WHERE ejercicio = @Ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeExisteM347(@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Cuenta int SET @Cuenta = (SELECT COUNT(*) FROM " & _
                "m347 WHERE ejercicio = @Ejercicio) RETURN @Cuenta",
            "CREATE PROCEDURE  gestion_NuevoM3472(@Ejercicio int = 0,@nli int = 0,@clavecodigo nvarchar(250) = '',@nif nvarchar(250) = '',@nifrepresentante " & _
                "nvarchar(250) = '',@importe money = 0,@seguro bit = false,@arrendamiento bit = false,@nifrepre nvarchar(250) = '',@nombre nvarchar(250) = ''," & _
                "@refcatastral nvarchar(250) = '',@codcp nvarchar(250) = '',@municipio nvarchar(250) = '',@calle nvarchar(250) = '',@numero nvarchar(250) = ''," & _
                "@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO m3472 (ejercicio,nli," & _
                "clavecodigo,nif,nifrepresentante,importe,seguro,arrendamiento,nifrepre,nombre,refcatastral,codcp,municipio,calle,numero,escalera,piso,puerta) VALUES " & _
                "(@Ejercicio,@nli,@clavecodigo,@nif,@nifrepresentante,@importe,@seguro,@arrendamiento,@nifrepre,@nombre,@refcatastral,@codcp,@municipio,@calle,@numero," & _
                "@escalera,@piso,@puerta) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaM347L(@Ejercicio int = 0,@nli int = 0,@clavecodigo nvarchar(250) = '',@nif nvarchar(250) = '',@nifrepresentante " & _
                "nvarchar(250) = '',@importe money = 0,@seguro bit = false,@arrendamiento bit = false,@nifrepre nvarchar(250) = '',@nombre nvarchar(250) = ''," & _
                "@refcatastral nvarchar(250) = '',@codcp nvarchar(250) = '',@municipio nvarchar(250) = '',@calle nvarchar(250) = '',@numero nvarchar(250) = ''," & _
                "@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE m3472 SET clavecodigo = " & _
                "@clavecodigo,nif = @nif,nifrepresentante = @nifrepresentante,importe = @importe,seguro = @seguro,arrendamiento = @arrendamiento,nifrepre = @nifrepre," & _
                "nombre = @nombre,refcatastral = @refcatastral,codcp = @codcp,municipio = @municipio,calle = @calle,numero = @numero,escalera = @escalera,piso = @piso," & _
                "puerta = @puerta WHERE ejercicio = @Ejercicio AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaImporteM347L(@Ejercicio int = 0,@nli int = 0,@clavecodigo nvarchar(250) = '',@nif nvarchar(250) = ''," & _
                "@nifrepresentante nvarchar(250) = '',@importe money = 0,@seguro bit = false,@arrendamiento bit = false,@nifrepre nvarchar(250) = '',@nombre " & _
                "nvarchar(250) = '',@refcatastral nvarchar(250) = '',@codcp nvarchar(250) = '',@municipio nvarchar(250) = '',@calle nvarchar(250) = '',@numero " & _
                "nvarchar(250) = '',@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE m3472 " & _
                "SET importe = @importe WHERE ejercicio = @Ejercicio AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaM347(@Ejercicio int = 0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM m3472 WHERE " & _
                "ejercicio = @Ejercicio AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraDeclaradosM347(@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM m3472 WHERE ejercicio = @Ejercicio " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliM347(@Ejercicio int = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) " & _
                "FROM m3472 WHERE ejercicio = @Ejercicio),0)",
            "CREATE PROCEDURE  gestion_LeeExisteDeclaradoM3472(@Ejercicio int = 0,@clavecodigo nvarchar(250) = '',@nif nvarchar(250) = '',@nli int = 0 OUTPUT) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON SET @nli = ISNULL((SELECT MAX(nli) FROM m3472 WHERE ejercicio = @Ejercicio AND clavecodigo = @clavecodigo AND nif = " & _
                "@nif),0)",
            "CREATE PROCEDURE  gestion_LeePrimeroUnique(@NombreTabla varchar(200) = '',@PrimerNumero int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@PrimerNumero = ISNULL(IDENT_SEED(@NombreTabla),0)",
            "CREATE PROCEDURE  gestion_LeeUltimoUnique(@NombreTabla varchar(200) = '',@UltimoNumero int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@UltimoNumero = ISNULL(IDENT_CURRENT(@NombreTabla),0)",
            "CREATE PROCEDURE  Existe(@nombreprocedimiento varchar(200) = '') WITH ENCRYPTION AS SET NOCOUNT ON SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE " & _
                "ROUTINE_NAME = @nombreprocedimiento RETURN @@ROWCOUNT"
        }
    End Function
End Class
