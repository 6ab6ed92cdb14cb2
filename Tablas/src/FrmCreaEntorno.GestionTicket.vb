Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the till's sale ticket (LineasTPVSTD), called by it directly and through
    ''' Zalrera.Datos, one statement each:
    ''' gestion_UltimoTicket: Number of the last ticket of a year/centre/series, 0 when there is none (Existe.UltimoTicket).
    ''' gestion_NuevoTicket1: A new ticket header (Crea.NuevoTicket1). Returns the rows inserted.
    ''' gestion_UltNliTicket: Number of the last line of a ticket, 0 when it has none (Existe.UltimaLineaTicket2).
    ''' gestion_NuevoTicket2: A new ticket line (Crea.NuevoTicketL). Returns the rows inserted.
    ''' gestion_BorraLineaTicket / gestion_BorraLineasTicket / gestion_BorraTicketC: Delete one line, every line, or the header of a
    ''' ticket (Borra). Return the rows deleted.
    ''' gestion_ActualizaCantidadTPV / gestion_ActualizaPrecioTPV: Quantity (ordered and served) or price of one ticket line.
    ''' gestion_ActualizaDtoLineaTPV2: The discount of every line of a ticket (it takes no line number).
    ''' gestion_LeeDatosCodigo: What the till needs of an article; returns 1 when the article is there, 0 when not.
    ''' gestion_LeeDatosEAN: The same, and the code, of the article of a barcode of table codbarras; returns 1 when found, 0 when not.
    ''' gestion_ActualizaLineaCupon: A coupon line of a ticket: line @Nli is changed, or added when the ticket lacks it.
    ''' gestion_LeePesoArticulo: @peso is 1 for an article with a weight (articulo.peso), sold through the scale.
    ''' gestion_LeePrecioArticuloCliente: The article's price of the customer's tariff (clientes.tarifa 1 to 4 = pvp1 to pvp4), else 0.
    ''' gestion_LeeArticuloStock: Stock of an article in a centre, all its warehouses.
    ''' gestion_ActualizaExistenciasArticulo: Moves the stock of an article in a centre and warehouse; @tipo 1 (a sale) takes
    ''' @Cantidad out, any other type puts it in. A missing stock row is created.
    ''' gestion_ActualizaNSerieCliente: Links a serial number of an article to the document and customer that take it.
    ''' gestion_BorraCaducidad / gestion_ActualizaExistenciasCaducida: Delete an expiry batch; take a quantity out of one.
    ''' gestion_ExisteTarjeta: 1 when a loyalty card with that reference exists, else 0.
    ''' gestion_LeoMovimientoTicketCero: 1 when the ticket already has a card movement since @fecha, else 0.
    ''' </summary>
    Private Function ProcedimientosGestionTicket() As String()
        ' The array holds 22 separate CREATE PROCEDURE statements, and each one has to be run as
        ' its own batch. The upserts run an UPDATE first and then INSERT when @@ROWCOUNT is 0.
        ' With @tipo 1 and @Cantidad 3, stock 10 becomes 7, and a missing stock row is created
        ' with -3. The coupon and serial-number upserts return 1 whether they updated or inserted.
        ' gestion_LeeDatosEAN takes MIN(idarticulo) when a barcode has several articles.
        ' gestion_LeePrecioArticuloCliente leaves 0 for tariffs outside 1 to 4, and gives NULL
        ' when the article is missing.
        Return New String() {
            "CREATE PROCEDURE  gestion_UltimoTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = ''," & _
                "@Ultimo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT MAX(numero) FROM tickets WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie), 0)",
            "CREATE PROCEDURE  gestion_NuevoTicket1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = '',@Numeropedido numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0," & _
                "@Observaciones nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = ''," & _
                "@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0," & _
                "@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0," & _
                "@Idrepartidor int = 0,@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0," & _
                "@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = ''," & _
                "@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0," & _
                "@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01'," & _
                "@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0," & _
                "@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0," & _
                "@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0," & _
                "@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0," & _
                "@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01'," & _
                "@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@abono bit = false,@fectope datetime = '1900-01-01',@idtipoporte int = 0," & _
                "@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tickets (ejercicio,idcentro,serie,numero,serieoferta,numerooferta," & _
                "seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones," & _
                "facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo," & _
                "idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida," & _
                "idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2," & _
                "bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto," & _
                "personacontacto,feccomienzo,fecfinalizacion,estado,abono,fectope,idtipoporte,idusuario) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero," & _
                "@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp," & _
                "@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1," & _
                "@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero," & _
                "@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable," & _
                "@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2," & _
                "@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6,@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto," & _
                "@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@abono,@fectope,@idtipoporte,@idusuario) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliTicket(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@NumeroTickets numeric(18,0) = 0," & _
                "@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM tickets2 WHERE ejercicio = @Ejercicio AND " & _
                "idcentro = @Centro AND serie = @Serie AND numero = @NumeroTickets), 0)",
            "CREATE PROCEDURE  gestion_NuevoTicket2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0," & _
                "@Idalmacen int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0," & _
                "@Lineacompleta bit = false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = ''," & _
                "@npaf nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0," & _
                "@Idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tickets2 (ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo," & _
                "descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2," & _
                "canservida,lineacompleta,cajas,largo,ancho,alto,nserie,npaf,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento," & _
                "idusuario) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1," & _
                "@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho," & _
                "@Alto,@Nserie,@npaf,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Idusuario) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaTicket(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tickets2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND " & _
                "serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineasTicket(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18," & _
                "0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tickets2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND " & _
                "numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTicketC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18," & _
                "0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tickets WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND " & _
                "numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCantidadTPV(@cantidad float = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0," & _
                "@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tickets2 SET cantidad = @cantidad," & _
                " canservida = @cantidad WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero AND nli = @nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPrecioTPV(@precio money = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0," & _
                "@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tickets2 SET precio = @precio WHERE ejercicio = @ejercicio AND idcentro = @centro " & _
                "AND serie = @serie AND numero = @numero AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDtoLineaTPV2(@dto float = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = ''," & _
                "@numero int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tickets2 SET dto = @dto WHERE ejercicio = @ejercicio AND idcentro = @centro AND " & _
                "serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDatosCodigo(@codigo nvarchar(50) = '',@descripcion nvarchar(250) = '' OUTPUT,@iva int = 0 OUTPUT," & _
                "@formaventa int = 0 OUTPUT,@pvptpv money = 0 OUTPUT,@stockmini int = 0 OUTPUT,@idserigrafia int = 0 OUTPUT,@idmarca int = 0 OUTPUT," & _
                "@controlnserie bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM articulo WHERE idcodigo = @codigo) BEGIN " & _
                "SELECT @descripcion = descripcion, @iva = iva, @formaventa = formaventa, @pvptpv = pvptpv, @stockmini = stockmini," & _
                " @idserigrafia = idserigrafia, @idmarca = idmarca," & _
                " @controlnserie = controlnserie FROM articulo WHERE idcodigo = @codigo RETURN 1 END RETURN 0",
            "CREATE PROCEDURE  gestion_LeeDatosEAN(@EAN nvarchar(50) = '',@codigo nvarchar(50) = '' OUTPUT,@descripcion nvarchar(250) = '' OUTPUT," & _
                "@iva int = 0 OUTPUT,@formaventa int = 0 OUTPUT,@pvptpv money = 0 OUTPUT,@stockmini int = 0 OUTPUT,@idserigrafia int = 0 OUTPUT," & _
                "@idmarca int = 0 OUTPUT,@controlnserie bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @codigo = ISNULL((SELECT MIN(idarticulo) " & _
                "FROM codbarras WHERE ean = @EAN), '') IF EXISTS (SELECT * FROM articulo WHERE idcodigo = @codigo) BEGIN SELECT @descripcion = descripcion," & _
                " @iva = iva, @formaventa = formaventa, @pvptpv = pvptpv," & _
                " @stockmini = stockmini, @idserigrafia = idserigrafia, @idmarca = idmarca," & _
                " @controlnserie = controlnserie FROM articulo WHERE idcodigo = @codigo RETURN 1 END RETURN 0",
            "CREATE PROCEDURE  gestion_ActualizaLineaCupon(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0," & _
                "@CodArticulo nvarchar(250) = '',@Nli int = 0,@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = 0,@FormaVenta int = 0," & _
                "@Iva int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tickets2 SET idarticulo = @CodArticulo, descripcion = @Descripcion," & _
                " cantidad = @Cantidad, canservida = @Cantidad, precio = @Precio, iva = @Iva WHERE ejercicio = @ejercicio AND idcentro = @centro AND " & _
                "serie = @serie AND numero = @numero AND nli = @Nli IF @@ROWCOUNT = 0 INSERT INTO tickets2 (ejercicio,idcentro,serie,numero,nli," & _
                "idarticulo,descripcion,cantidad,canservida,precio,iva) VALUES (@ejercicio,@centro,@serie,@numero,@Nli,@CodArticulo,@Descripcion," & _
                "@Cantidad,@Cantidad,@Precio,@Iva) RETURN 1",
            "CREATE PROCEDURE  gestion_LeePesoArticulo(@codigoarticulo nvarchar(50) = ''," & _
                "@peso bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM articulo WHERE idcodigo = @codigoarticulo AND peso <> " & _
                "0) SET @peso = 1 ELSE SET @peso = 0",
            "CREATE PROCEDURE  gestion_LeePrecioArticuloCliente(@idcliente int = 0,@idarticulo nvarchar(50) = ''," & _
                "@precio money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @tarifa int SET @tarifa = ISNULL((SELECT MAX(tarifa) FROM clientes " & _
                "WHERE idcliente = @idcliente), 0) SET @precio = 0 IF @tarifa = 1 SET @precio = (SELECT pvp1 FROM articulo WHERE idcodigo = @idarticulo) IF " & _
                "@tarifa = 2 SET @precio = (SELECT pvp2 FROM articulo WHERE idcodigo = @idarticulo) IF @tarifa = 3 SET @precio = (SELECT pvp3 FROM articulo " & _
                "WHERE idcodigo = @idarticulo) IF @tarifa = 4 SET @precio = (SELECT pvp4 FROM articulo WHERE idcodigo = @idarticulo)",
            "CREATE PROCEDURE  gestion_LeeArticuloStock(@Centro int = 0,@codigo nvarchar(50) = ''," & _
                "@stockactual float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @stockactual = ISNULL((SELECT SUM(actual) FROM stock WHERE idcodigo = " & _
                "@codigo AND idcentro = @Centro), 0)",
            "CREATE PROCEDURE  gestion_ActualizaExistenciasArticulo(@idcodigo nvarchar(50) = '',@centro int = 0,@almacen int = 0,@Cantidad float = 0," & _
                "@tipo int = 1,@Localizacion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON IF @tipo = 1 SET @Cantidad = 0 - @Cantidad UPDATE stock " & _
                "SET actual = actual + @Cantidad WHERE idcodigo = @idcodigo AND idcentro = @centro AND idalmacen = @almacen IF @@ROWCOUNT = 0 INSERT INTO " & _
                "stock (idcodigo,idcentro,idalmacen,actual,localizacion) VALUES (@idcodigo,@centro,@almacen,@Cantidad,@Localizacion)",
            "CREATE PROCEDURE  gestion_ActualizaNSerieCliente(@nserie nvarchar(250) = '',@articulo nvarchar(250) = '',@ejerdoc int = 0," & _
                "@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc int = 0,@tipodoc int = 0," & _
                "@cliente int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE nserie SET ejerdoc = @ejerdoc, centrodoc = @centrodoc, seriedoc = @seriedoc," & _
                " numerodoc = @numerodoc, tipodoc = @tipodoc," & _
                " cliente = @cliente WHERE nserie = @nserie AND articulo = @articulo IF @@ROWCOUNT = 0 INSERT INTO nserie (nserie,articulo,ejerdoc,centrodoc," & _
                "seriedoc,numerodoc,tipodoc,cliente) VALUES (@nserie,@articulo,@ejerdoc,@centrodoc,@seriedoc,@numerodoc,@tipodoc,@cliente) RETURN 1",
            "CREATE PROCEDURE  gestion_BorraCaducidad(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM caducidad WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaExistenciasCaducida(@idcodigo int = 0," & _
                "@Cantidad float = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE caducidad SET stock = stock - @Cantidad WHERE idcodigo = @idcodigo",
            "CREATE PROCEDURE  gestion_ExisteTarjeta(@referencia nvarchar(50) = '') WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM tarjetas " & _
                "WHERE referencia = @referencia) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeoMovimientoTicketCero(@fecha datetime = '1900-01-01'," & _
                "@numero int = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM tarjetamovimientos WHERE idticket = @numero AND fecha >= " & _
                "@fecha) RETURN 1 RETURN 0"
        }
    End Function
End Class
