Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the sales documents that Zalrera.Datos calls (Crea, Modifica, Borra, Existe), one statement each.
    ''' Quotes (presupuestoventas/2), orders (pedidoventas/2), delivery notes (albaranventas/2), invoices (factura/2),
    ''' invoices of the facturar series (facturar/2), SAT (sat/2), customer deposits (depositocliente/2): headers keyed by
    ''' ejercicio, idcentro, serie, numero; lines by the same and nli.
    ''' gestion_Nuevo*1 / *2 (and NuevoFacturaVentasr1, NuevoFacturarVentas2): a new header or line, every parameter in its
    ''' column. Return the rows inserted.
    ''' gestion_Actualiza*C / *L: overwrite a header or a line found by its key; the headers' @irq1..7 go to the req1..7
    ''' that the Nuevo procedures write (pedidoventas and depositocliente keep irq1..7). Return the rows updated.
    ''' gestion_Borra*C / BorraLinea* / BorraLineas*: delete a header, one line, or every line of a document. Return the
    ''' rows deleted.
    ''' gestion_UltNli*: the last line number of a document, 0 when it has none.
    ''' gestion_LeeDocumento*Cliente, LeeLineaPedidoVentas, LeeLineaFacturaVentas: 1 when the document (line) is there, else 0.
    ''' gestion_ActualizaLineas{Presupuesto,Pedido,Albaran,Factura}: @cliente becomes the customer of every line of the
    ''' document.
    ''' gestion_ActualizaSerieNumeroPedidoC / L: an order's header / lines move to @NuevaSerie and @NuevoNumero.
    ''' gestion_LeeBultosPedido: the packages of an order. gestion_LeeAlbaranadoFacturadoSN and
    ''' gestion_LeePresupuestoAlbaranadoFacturadoSN: the delivery note and invoice an order / a quote went to.
    ''' gestion_Elimina{Pedido,Albaran,Factura}Presupuesto: a quote forgets the order (delivery note, invoice) @SeriePedido /
    ''' @NumeroPedido it went to. Return the rows updated.
    ''' Contracts: contrato has an identity idcodigo (@Registro); gestion_NuevoContrato1 returns it. Its lines (contrato2)
    ''' are found by numero and nli (gestion_BorraLineaContrato, and gestion_UltNliContrato, whose @ejercicio is the number).
    ''' Charges (cargo: idcargo, nli), shipments (envio: document key and nli; gestion_ActualizaEnvio changes every line of
    ''' the shipment, @agencia in idagenciat) and delivery addresses (dirreccioneviocliente: idcliente, nli) the same way.
    ''' Totals, read-only. A line's amount is cantidad * precio less its dto per cent:
    ''' gestion_CalculaImporteTotal*: the sum of the amounts of a document's lines. gestion_CalculaTotal*: the same
    ''' for the lines of VAT type @Iva (entradaalmacen2 uses cantidadservida). gestion_CalculaEntregadoTotal*: the amount
    ''' paid on account (entregado) of the document. gestion_ImporteTotal* / gestion_ImporteEntregadoTotal*: the same
    ''' over the year's documents of customer @Cliente (supplier @Proveedor: purchase lines keep it in idcliente, purchase
    ''' headers in idproveedor or idcliente), of every one when it is 0. gestion_TotalFacturasVentas / TotalFacturasrVentas:
    ''' how many invoices the year has. gestion_CalculaTotalkit: cost and price of a kit's components.
    ''' gestion_CalculaTotalCharter: the services taken by a charter (quantity by price).
    ''' gestion_Importe{BI,CuotaIVA,TotalIVA,CuotaREQ,CuotaIRPF}R and gestion_ImporteTotalBIIVAS, ImporteBIIVAS,
    ''' ImporteCuotaIVAS, ImporteTotalIVAS, ImporteIVAIVAS, ImporteCuotaREQS, ImporteCuotaIRPFS: the tax base, VAT,
    ''' surcharge or IRPF of VAT type @tipo (1 to 7) of the sales (R: factura) or purchase (S: facturac) invoices dated
    ''' from @DFecha to @HFecha.
    ''' </summary>
    Private Function ProcedimientosGestionDatosVentas() As String()
        ' Each element is one whole CREATE PROCEDURE statement, and SQL Server needs CREATE
        ' PROCEDURE to open its own batch, so the strings must be run one at a time, never joined;
        ' one whose procedure already exists fails. Every parameter has a default, so callers may
        ' omit any: numbers become 0, text '', dates 1900-01-01. SET NOCOUNT ON keeps row-count
        ' messages apart from the RETURN values and OUTPUT parameters the caller reads. Worked
        ' line amount: cantidad 2, precio 10, dto 15 gives 2 * 10 * (100 - 15) / 100 = 17.
        Return New String() {
            "CREATE PROCEDURE  gestion_ActualizaLineasPresupuesto(@cliente numeric(18,0) = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = " & _
                "'',@numero numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas2 SET idcliente = @cliente WHERE ejercicio = " & _
                "@ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPresupuestoVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SeriePedido char(4) = '',@NumeroPedido numeric(18,0) = 0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura " & _
                "char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime " & _
                "= '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza " & _
                "nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = " & _
                "0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = " & _
                "0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime " & _
                "= '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida " & _
                "datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = " & _
                "0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas " & _
                "SET seriepedido = @SeriePedido,numeropedido = @NumeroPedido,seriealbaran = @Seriealbaran,numeroalbaran = @Numeroalbaran,seriefactura = " & _
                "@Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = @Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = " & _
                "@Entregado,observaciones = @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = " & _
                "@Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = " & _
                "@Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = @Idmoneda,kilos = @Kilos,completo = @Completo,idzona = " & _
                "@Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = @Pverde,reqfinanciero = " & _
                "@Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = @expedicion,tracking = " & _
                "@tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = " & _
                "@feccontable,idincidencias = @idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = " & _
                "@liqcomision2,idtecnico = @idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = " & _
                "@bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @irq1,req2 = @irq2,req3 = @irq3,req4 " & _
                "= @irq4,req5 = @irq5,req6 = @irq6,req7 = @irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = " & _
                "@irpf6,irpf7 = @irpf7,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = " & _
                "@fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = @idusuario,idproveedor = @idproveedor,idserviciocontratado = " & _
                "@idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = @idreembolso,copia = @copia,fechacopia = @fechacopia WHERE ejercicio " & _
                "= @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPresupuestoVentasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@seriepedido " & _
                "char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = " & _
                "'',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas2 SET idcliente = @Idcliente,idarticulo = " & _
                "@Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = @Dto,dtolinea = @Dtolinea,comision1 = " & _
                "@Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = @Dtokilo,dtoeuros = " & _
                "@Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = @Lineacompleta,cajas = " & _
                "@Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = @Idmodelo,idacabado = " & _
                "@Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = @Idpartida,idincidencia = " & _
                "@Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = @Observaciones,idarticulo2 = " & _
                "@Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = @Marco,lateralizquierdoalto = " & _
                "@lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = @lateralderechoalto,lateralderechoancho = " & _
                "@lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = @tipomarco,tipoplegable = " & _
                "@tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = @plegablederechoancho,plegableizquierdoalto = " & _
                "@plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = @ruta,lateralfijoanguloalto = " & _
                "@lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,seriepedido = " & _
                "@seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran = @numeroalbaran,seriefactura = " & _
                "@seriefactura,numerofactura = @numerofactura WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero " & _
                "AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaPresupuestoVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM presupuestoventas2 WHERE ejercicio = @Ejercicio AND idcentro = " & _
                "@Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPresupuestoVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM presupuestoventas WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND " & _
                "numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_EliminaAlbaranPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SeriePedido char(4) = '',@NumeroPedido numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas SET seriealbaran = " & _
                "'',numeroalbaran = 0 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND seriealbaran = " & _
                "@SeriePedido AND numeroalbaran = @NumeroPedido RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_EliminaFacturaPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SeriePedido char(4) = '',@NumeroPedido numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas SET seriefactura = " & _
                "'',numerofactura = 0 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND seriefactura = " & _
                "@SeriePedido AND numerofactura = @NumeroPedido RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_EliminaPedidoPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SeriePedido char(4) = '',@NumeroPedido numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE presupuestoventas SET seriepedido = " & _
                "'',numeropedido = 0 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND seriepedido = " & _
                "@SeriePedido AND numeropedido = @NumeroPedido RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoPresupuestoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM presupuestoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeePresupuestoAlbaranadoFacturadoSN(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SerieAlbaran char(4) = '' OUTPUT,@NumeroAlbaran numeric(18,0) = 0 OUTPUT,@SerieFactura char(4) = '' OUTPUT,@NumeroFactura numeric(18,0) = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @SerieAlbaran = seriealbaran,@NumeroAlbaran = numeroalbaran,@SerieFactura = " & _
                "seriefactura,@NumeroFactura = numerofactura FROM presupuestoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie " & _
                "AND numero = @Numero",
            "CREATE PROCEDURE  gestion_NuevoPresupuestoVentas1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Seriepedido char(4) = '',@Numeropedido numeric(18,0) = 0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura " & _
                "char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime " & _
                "= '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza " & _
                "nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = " & _
                "0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = " & _
                "0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime " & _
                "= '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida " & _
                "datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = " & _
                "0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "presupuestoventas(ejercicio,idcentro,serie,numero,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Seriepedido,@Numeropedido,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoPresupuestoVentas2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@seriepedido " & _
                "char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = " & _
                "'',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "presupuestoventas2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliPresupuestoVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM presupuestoventas2 WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_ActualizaLineasPedido(@cliente numeric(18,0) = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidoventas2 SET idcliente = @cliente WHERE ejercicio = @ejercicio AND idcentro " & _
                "= @centro AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPedidoVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias " & _
                "int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = " & _
                "0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 " & _
                "money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = " & _
                "0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 " & _
                "money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = " & _
                "'',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario " & _
                "int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = " & _
                "0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidoventas SET seriealbaran = @Seriealbaran,numeroalbaran " & _
                "= @Numeroalbaran,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = @Dto,dtopp = @Dtopp,idfpago = " & _
                "@Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = " & _
                "@Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = " & _
                "@Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = @Idmoneda,kilos = @Kilos,completo = " & _
                "@Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = " & _
                "@Pverde,reqfinanciero = @Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = " & _
                "@expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = " & _
                "@caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = " & _
                "@liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = " & _
                "@bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,irq1 = " & _
                "@irq1,irq2 = @irq2,irq3 = @irq3,irq4 = @irq4,irq5 = @irq5,irq6 = @irq6,irq7 = @irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = " & _
                "@irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = " & _
                "@feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = @idusuario,idproveedor = " & _
                "@idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = @idreembolso,copia = " & _
                "@copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPedidoVentasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "pedidoventas2 SET idcliente = @Idcliente,idarticulo = @Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = " & _
                "@Dto,dtolinea = @Dtolinea,comision1 = @Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = " & _
                "@Dtokilo,dtoeuros = @Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = " & _
                "@Lineacompleta,cajas = @Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = " & _
                "@Idmodelo,idacabado = @Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = " & _
                "@Idpartida,idincidencia = @Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = " & _
                "@Observaciones,idarticulo2 = @Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = " & _
                "@Marco,lateralizquierdoalto = @lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = " & _
                "@lateralderechoalto,lateralderechoancho = @lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = " & _
                "@tipomarco,tipoplegable = @tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = " & _
                "@plegablederechoancho,plegableizquierdoalto = @plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = " & _
                "@ruta,lateralfijoanguloalto = @lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran " & _
                "= @numeroalbaran,seriefactura = @seriefactura,numerofactura = @numerofactura WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie " & _
                "= @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaSerieNumeroPedidoC(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@NuevaSerie char(4) = '',@NuevoNumero numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidoventas SET serie = " & _
                "@NuevaSerie,numero = @NuevoNumero WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaSerieNumeroPedidoL(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@NuevaSerie char(4) = '',@NuevoNumero numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidoventas2 SET serie = " & _
                "@NuevaSerie,numero = @NuevoNumero WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaPedidoVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM pedidoventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND " & _
                "serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPedidoVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM pedidoventas WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeAlbaranadoFacturadoSN(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@SerieAlbaran char(4) = '' OUTPUT,@NumeroAlbaran numeric(18,0) = 0 OUTPUT,@SerieFactura char(4) = '' OUTPUT,@NumeroFactura numeric(18,0) = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @SerieAlbaran = seriealbaran,@NumeroAlbaran = numeroalbaran,@SerieFactura = " & _
                "seriefactura,@NumeroFactura = numerofactura FROM pedidoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @Numero",
            "CREATE PROCEDURE  gestion_LeeBultosPedido(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Bultos " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Bultos = bultos FROM pedidoventas WHERE ejercicio = @Ejercicio AND " & _
                "idcentro = @Centro AND serie = @Serie AND numero = @Numero",
            "CREATE PROCEDURE  gestion_LeeDocumentoPedidoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM pedidoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie " & _
                "AND numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeLineaPedidoVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM pedidoventas2 WHERE ejercicio = @Ejercicio AND idcentro = " & _
                "@Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoPedidoVentas1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias " & _
                "int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = " & _
                "0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 " & _
                "money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = " & _
                "0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 " & _
                "money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = " & _
                "'',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario " & _
                "int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = " & _
                "0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "pedidoventas(ejercicio,idcentro,serie,numero,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6,@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoPedidoVentas2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO " & _
                "pedidoventas2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliPedidoVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM pedidoventas2 WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_ActualizaAlbaranVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 " & _
                "money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion " & _
                "datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = " & _
                "0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albaranventas SET serieticke = @Serieticke,numeroticke = @Numeroticke,serieoferta = " & _
                "@Serieoferta,numerooferta = @Numerooferta,seriepedido = @Seriepedido,numeropedido = @Numeropedido,seriefactura = @Seriefactura,numerofactura " & _
                "= @Numerofactura,idcliente = @Idcliente,dto = @Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = " & _
                "@Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = " & _
                "@Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = " & _
                "@Idagente2,comision2 = @Comision2,idmoneda = @idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = " & _
                "@Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = @Pverde,reqfinanciero = @Reqfinanciero,fecsalida = " & _
                "@Fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = " & _
                "@fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = " & _
                "@idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = " & _
                "@idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = " & _
                "@iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @irq1,req2 = @irq2,req3 = @irq3,req4 = @irq4,req5 = @irq5,req6 " & _
                "= @irq6,req7 = @irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,asunto = " & _
                "@asunto,personacontacto = @personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = " & _
                "@fectope,idusuario = @idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = " & _
                "@idcde,idreembolso = @idreembolso,copia = @copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = " & _
                "@Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaAlbaranVentasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriefactura char(4) = " & _
                "'',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albaranventas2 SET idcliente = @Idcliente,idarticulo = " & _
                "@Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = @Dto,dtolinea = @Dtolinea,comision1 = " & _
                "@Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = @Dtokilo,dtoeuros = " & _
                "@Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = @Lineacompleta,cajas = " & _
                "@Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = @Idmodelo,idacabado = " & _
                "@Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = @Idpartida,idincidencia = " & _
                "@Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = @Observaciones,idarticulo2 = " & _
                "@Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = @Marco,lateralizquierdoalto = " & _
                "@lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = @lateralderechoalto,lateralderechoancho = " & _
                "@lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = @tipomarco,tipoplegable = " & _
                "@tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = @plegablederechoancho,plegableizquierdoalto = " & _
                "@plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = @ruta,lateralfijoanguloalto = " & _
                "@lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriefactura = @seriefactura,numerofactura " & _
                "= @numerofactura WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasAlbaran(@cliente numeric(18,0) = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albaranventas2 SET idcliente = @cliente WHERE ejercicio = @ejercicio AND " & _
                "idcentro = @centro AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraAlbaranVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM albaranventas WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaAlbaranVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM albaranventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND " & _
                "serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineasAlbaranVenta(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM albaranventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero " & _
                "= @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoAlbaranCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM albaranventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie " & _
                "AND numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoAlbaranVentas1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Serieticke " & _
                "char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 " & _
                "money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion " & _
                "datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = " & _
                "0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "albaranventas(ejercicio,idcentro,serie,numero,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke,@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoAlbaranVentas2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriefactura char(4) = " & _
                "'',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "albaranventas2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriefactura,@numerofactura) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliAlbaranVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM albaranventas2 WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_ActualizaFacturarVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 " & _
                "money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE facturar SET " & _
                "serieticke = @Serieticke,numeroticke = @Numeroticke,serieoferta = @Serieoferta,numerooferta = @Numerooferta,seriepedido = " & _
                "@Seriepedido,numeropedido = @Numeropedido,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = " & _
                "@Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = " & _
                "@Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva " & _
                "= @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = " & _
                "@idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = " & _
                "@Suplidos,pverde = @Pverde,reqfinanciero = @Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = " & _
                "@Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = " & _
                "@idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = " & _
                "@fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = " & _
                "@fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = " & _
                "@iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @irq1,req2 = @irq2,req3 = @irq3,req4 = @irq4,req5 = @irq5,req6 = @irq6,req7 = " & _
                "@irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,rectificativa = " & _
                "@rectificativa,serierectificativa = @serierectificativa,numerorectificativa = @numerorectificativa,asunto = @asunto,personacontacto = " & _
                "@personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = " & _
                "@idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = " & _
                "@idreembolso,copia = @copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaFacturarVentasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE facturar2 SET idcliente = @Idcliente,idarticulo = " & _
                "@Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = @Dto,dtolinea = @Dtolinea,comision1 = " & _
                "@Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = @Dtokilo,dtoeuros = " & _
                "@Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = @Lineacompleta,cajas = " & _
                "@Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = @Idmodelo,idacabado = " & _
                "@Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = @Idpartida,idincidencia = " & _
                "@Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = @Observaciones,idarticulo2 = " & _
                "@Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = @Marco,lateralizquierdoalto = " & _
                "@lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = @lateralderechoalto,lateralderechoancho = " & _
                "@lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = @tipomarco,tipoplegable = " & _
                "@tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = @plegablederechoancho,plegableizquierdoalto = " & _
                "@plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = @ruta,lateralfijoanguloalto = " & _
                "@lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran " & _
                "= @numeroalbaran WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaFacturaVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 " & _
                "money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia int = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE factura SET " & _
                "serieticke = @Serieticke,numeroticke = @Numeroticke,serieoferta = @Serieoferta,numerooferta = @Numerooferta,seriepedido = " & _
                "@Seriepedido,numeropedido = @Numeropedido,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = " & _
                "@Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = " & _
                "@Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva " & _
                "= @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = " & _
                "@idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = " & _
                "@Suplidos,pverde = @Pverde,reqfinanciero = @Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = " & _
                "@Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = " & _
                "@idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = " & _
                "@fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = " & _
                "@fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = " & _
                "@iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @irq1,req2 = @irq2,req3 = @irq3,req4 = @irq4,req5 = @irq5,req6 = @irq6,req7 = " & _
                "@irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,rectificativa = " & _
                "@rectificativa,serierectificativa = @serierectificativa,numerorectificativa = @numerorectificativa,asunto = @asunto,personacontacto = " & _
                "@personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = " & _
                "@idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = " & _
                "@idreembolso,copia = @copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaFacturaVentasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE factura2 SET idcliente = @Idcliente,idarticulo = " & _
                "@Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = @Dto,dtolinea = @Dtolinea,comision1 = " & _
                "@Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = @Dtokilo,dtoeuros = " & _
                "@Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = @Lineacompleta,cajas = " & _
                "@Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = @Idmodelo,idacabado = " & _
                "@Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = @Idpartida,idincidencia = " & _
                "@Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = @Observaciones,idarticulo2 = " & _
                "@Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = @Marco,lateralizquierdoalto = " & _
                "@lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = @lateralderechoalto,lateralderechoancho = " & _
                "@lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = @tipomarco,tipoplegable = " & _
                "@tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = @plegablederechoancho,plegableizquierdoalto = " & _
                "@plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = @ruta,lateralfijoanguloalto = " & _
                "@lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran " & _
                "= @numeroalbaran WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasFactura(@cliente numeric(18,0) = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE factura2 SET idcliente = @cliente WHERE ejercicio = @ejercicio AND idcentro = " & _
                "@centro AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraFacturarVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM facturar WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraFacturaVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM factura WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaFacturarVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM facturar2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = " & _
                "@Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaFacturaVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM factura2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = " & _
                "@Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineasFacturaVenta(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM factura2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = " & _
                "@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoFacturaCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM factura WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeDocumentoFacturarCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM facturar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeLineaFacturaVentas(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM factura2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro " & _
                "AND serie = @Serie AND numero = @Numero AND nli = @Nli) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoFacturarVentas2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "facturar2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoFacturaVentas1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Serieticke " & _
                "char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 " & _
                "money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia int = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "factura(ejercicio,idcentro,serie,numero,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,rectificativa,serierectificativa,numerorectificativa,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke,@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@rectificativa,@serierectificativa,@numerorectificativa,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoFacturaVentas2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "factura2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoFacturaVentasr1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 " & _
                "money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "facturar(ejercicio,idcentro,serie,numero,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,rectificativa,serierectificativa,numerorectificativa,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke,@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@rectificativa,@serierectificativa,@numerorectificativa,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliFacturarVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM facturar2 WHERE ejercicio = @Ejercicio " & _
                "AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_UltNliFacturaVentas(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM factura2 WHERE ejercicio = @Ejercicio " & _
                "AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_ActualizaSATC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Serieticke " & _
                "char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = " & _
                "'',@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = " & _
                "0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva " & _
                "int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos " & _
                "float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 " & _
                "money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE sat SET serieticke " & _
                "= @Serieticke,numeroticke = @Numeroticke,serieoferta = @Serieoferta,numerooferta = @Numerooferta,seriepedido = @Seriepedido,numeropedido = " & _
                "@Numeropedido,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = @Dto,dtopp = @Dtopp,idfpago = " & _
                "@Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = " & _
                "@Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = " & _
                "@Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = @idmoneda,kilos = @Kilos,completo = " & _
                "@Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = " & _
                "@Pverde,reqfinanciero = @Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = " & _
                "@expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = " & _
                "@caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = " & _
                "@liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = " & _
                "@bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = " & _
                "@irq1,req2 = @irq2,req3 = @irq3,req4 = @irq4,req5 = @irq5,req6 = @irq6,req7 = @irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = " & _
                "@irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,rectificativa = @rectificativa,serierectificativa = " & _
                "@serierectificativa,numerorectificativa = @numerorectificativa,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = " & _
                "@feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = @idusuario,idproveedor = " & _
                "@idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = @idreembolso,copia = " & _
                "@copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaSATL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE sat2 SET idcliente = @Idcliente,idarticulo = " & _
                "@Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = @Dto,dtolinea = @Dtolinea,comision1 = " & _
                "@Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = @Dtokilo,dtoeuros = " & _
                "@Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = @Lineacompleta,cajas = " & _
                "@Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = @Idmodelo,idacabado = " & _
                "@Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = @Idpartida,idincidencia = " & _
                "@Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = @Observaciones,idarticulo2 = " & _
                "@Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = @Marco,lateralizquierdoalto = " & _
                "@lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = @lateralderechoalto,lateralderechoancho = " & _
                "@lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = @tipomarco,tipoplegable = " & _
                "@tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = @plegablederechoancho,plegableizquierdoalto = " & _
                "@plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = @ruta,lateralfijoanguloalto = " & _
                "@lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran " & _
                "= @numeroalbaran WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaSAT(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM sat2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = " & _
                "@Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraSATC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON DELETE FROM sat WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero = @Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoSATCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM sat WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero " & _
                "= @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoSAT1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Serieticke char(4) = " & _
                "'',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = '',@Numeropedido " & _
                "numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = " & _
                "0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado " & _
                "bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos " & _
                "numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = " & _
                "0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@Pverde bit = " & _
                "0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = " & _
                "'',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = " & _
                "'1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita " & _
                "datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = " & _
                "0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = " & _
                "0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 " & _
                "money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money " & _
                "= 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa numeric(18,0) = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "sat(ejercicio,idcentro,serie,numero,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,rectificativa,serierectificativa,numerorectificativa,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke,@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@rectificativa,@serierectificativa,@numerorectificativa,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoSAT2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas int = " & _
                "0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "sat2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliSAT(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli numeric(18,0) = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM sat2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro " & _
                "AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_ActualizaContrato(@Registro int = 0,@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) " & _
                "= 0,@ejeralbaran int = 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@ejerfactura int = 0,@centrofactura int = " & _
                "0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = " & _
                "0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado " & _
                "bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = " & _
                "0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = " & _
                "0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = " & _
                "0,@fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = " & _
                "'',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable " & _
                "datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = " & _
                "0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@fecultimoipc datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE contrato SET ejercicio = @Ejercicio,idcentro = @Idcentro,serie = @Serie,numero = @Numero,ejeralbaran = @ejeralbaran,centroalbaran = " & _
                "@centroalbaran,seriealbaran = @seriealbaran,numeroalbaran = @numeroalbaran,ejerfactura = @ejerfactura,centrofactura = " & _
                "@centrofactura,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = @Dto,dtopp = @Dtopp,idfpago = " & _
                "@Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = " & _
                "@Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = " & _
                "@Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = @idmoneda,kilos = @Kilos,completo = " & _
                "@Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = " & _
                "@pverde,reqfinanciero = @reqfinanciero,fecsalida = @fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = " & _
                "@expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = " & _
                "@caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = " & _
                "@liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = " & _
                "@bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = " & _
                "@req1,req2 = @req2,req3 = @req3,req4 = @req4,req5 = @req5,req6 = @req6,req7 = @req7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = " & _
                "@irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = " & _
                "@feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = @fectope,idusuario = @idusuario,idproveedor = " & _
                "@idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = @idcde,idreembolso = @idreembolso,copia = " & _
                "@copia,fechacopia = @fechacopia,mesesduracion = @mesesduracion,renovacionautomatica = @renovacionautomatica,periocidad = " & _
                "@periocidad,modofacturacion = @modofacturacion,ipc = @ipc,fecultimoipc = @fecultimoipc WHERE idcodigo = @Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaContrato2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli int = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio float = 0,@Dto " & _
                "float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo float = " & _
                "0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas numeric(18,0) " & _
                "= 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@ruta nvarchar(250) = '',@serieticke " & _
                "char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = " & _
                "'',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "contrato2 SET idcliente = @Idcliente,idarticulo = @Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = " & _
                "@Dto,dtolinea = @Dtolinea,comision1 = @Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = " & _
                "@Dtokilo,dtoeuros = @Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = " & _
                "@Lineacompleta,cajas = @Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = " & _
                "@Idmodelo,idacabado = @Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = " & _
                "@Idpartida,idincidencia = @Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = " & _
                "@Observaciones,idarticulo2 = @Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = " & _
                "@Marco,ruta = @ruta,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = @serieoferta,numerooferta = @numerooferta,seriepedido " & _
                "= @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran = @numeroalbaran WHERE ejercicio = @Ejercicio AND " & _
                "idcentro = @Idcentro AND serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraContrato(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM contrato WHERE idcodigo = @Registro " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaContrato(@Numero numeric(18,0) = 0,@Nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM contrato2 " & _
                "WHERE numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoContrato1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@ejeralbaran int " & _
                "= 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@ejerfactura int = 0,@centrofactura int = 0,@Seriefactura " & _
                "char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime " & _
                "= '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza " & _
                "nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = " & _
                "0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = " & _
                "0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = 0,@fecsalida datetime " & _
                "= '1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida " & _
                "datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = " & _
                "0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@fecultimoipc datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO " & _
                "contrato(ejercicio,idcentro,serie,numero,ejeralbaran,centroalbaran,seriealbaran,numeroalbaran,ejerfactura,centrofactura,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia,mesesduracion,renovacionautomatica,periocidad,modofacturacion,ipc,fecultimoipc) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@ejeralbaran,@centroalbaran,@seriealbaran,@numeroalbaran,@ejerfactura,@centrofactura,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@pverde,@reqfinanciero,@fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia,@mesesduracion,@renovacionautomatica,@periocidad,@modofacturacion,@ipc,@fecultimoipc) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoContrato2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli int = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio float = 0,@Dto " & _
                "float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo float = " & _
                "0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = 0,@Cajas numeric(18,0) " & _
                "= 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@ruta nvarchar(250) = '',@serieticke " & _
                "char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = " & _
                "'',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO " & _
                "contrato2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,ruta,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@ruta,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliContrato(@ejercicio numeric(18,0) = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = " & _
                "ISNULL((SELECT MAX(nli) FROM contrato2 WHERE numero = @ejercicio),0)",
            "CREATE PROCEDURE  gestion_ActualizaCargoL(@idcargo int = 0,@descripcion nvarchar(250) = '',@idfamilia int = 0,@iva int = 0,@tipoiva int = " & _
                "0,@cantidad float = 0,@dto float = 0,@coste money = 0,@pvp money = 0,@margenc float = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE cargo SET descripcion = @descripcion,idfamilia = @idfamilia,iva = @iva,tipoiva = @tipoiva,cantidad = @cantidad,dto = @dto,coste = " & _
                "@coste,pvp = @pvp,margenc = @margenc WHERE idcargo = @idcargo AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDepositoClienteC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias " & _
                "int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = " & _
                "0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 " & _
                "money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = " & _
                "0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 " & _
                "money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = " & _
                "'',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario " & _
                "int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = " & _
                "0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE depositocliente SET seriealbaran = " & _
                "@Seriealbaran,numeroalbaran = @Numeroalbaran,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = @Idcliente,dto = " & _
                "@Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones = @Observaciones,facturado = " & _
                "@Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = @Idcuenta,idcuentaabono = @Idcuentaabono,iva " & _
                "= @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = @Idagente2,comision2 = @Comision2,idmoneda = " & _
                "@Idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = @Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = " & _
                "@Suplidos,pverde = @Pverde,reqfinanciero = @Reqfinanciero,fecsalida = @Fecsalida,idtipoportes = @Idtipoportes,idtransporte = " & _
                "@Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = @fecprevistasalida,idcodigoespecia = " & _
                "@idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = @idincidencias,fecservicio = " & _
                "@fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = @idtecnico,fecreparacion = " & _
                "@fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = @iva2,iva3 = @iva3,iva4 = " & _
                "@iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,irq1 = @irq1,irq2 = @irq2,irq3 = @irq3,irq4 = @irq4,irq5 = @irq5,irq6 = @irq6,irq7 = " & _
                "@irq7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = @irpf7,asunto = " & _
                "@asunto,personacontacto = @personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = @estado,fectope = " & _
                "@fectope,idusuario = @idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = @idportes,idcde = " & _
                "@idcde,idreembolso = @idreembolso,copia = @copia,fechacopia = @fechacopia WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = " & _
                "@Serie AND numero = @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDepositoClienteL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "depositocliente2 SET idcliente = @Idcliente,idarticulo = @Idarticulo,descripcion = @Descripcion,cantidad = @Cantidad,precio = @Precio,dto = " & _
                "@Dto,dtolinea = @Dtolinea,comision1 = @Comision1,comision2 = @Comision2,idpverde = @Idpverde,iva = @Iva,idalmacen = @Idalmacen,dtokilo = " & _
                "@Dtokilo,dtoeuros = @Dtoeuros,comisioneuros1 = @Comisioneuros1,comisioneuros2 = @Comisioneuros2,canservida = @Canservida,lineacompleta = " & _
                "@Lineacompleta,cajas = @Cajas,largo = @Largo,ancho = @Ancho,alto = @Alto,nserie = @Nserie,idtalla = @Idtalla,idcolor = @Idcolor,idmodelo = " & _
                "@Idmodelo,idacabado = @Idacabado,idplaca = @Idplaca,suplemento = @Suplemento,tipo = @Tipo,cantidadb = @Cantidadb,idpartida = " & _
                "@Idpartida,idincidencia = @Idincidencia,peso = @Peso,idembalaje = @Idembalaje,descripcion2 = @Descripcion2,observaciones = " & _
                "@Observaciones,idarticulo2 = @Idarticulo2,seriedoc = @Seriedoc,numerodoc = @Numerodoc,idusuario = @Idusuario,fijo = @Fijo,marco = " & _
                "@Marco,lateralizquierdoalto = @lateralizquierdoalto,lateralizquierdoancho = @lateralizquierdoancho,lateralderechoalto = " & _
                "@lateralderechoalto,lateralderechoancho = @lateralderechoancho,frontalalto = @frontalalto,frontalancho = @frontalancho,tipomarco = " & _
                "@tipomarco,tipoplegable = @tipoplegable,plegablederechoalto = @plegablederechoalto,plegablederechoancho = " & _
                "@plegablederechoancho,plegableizquierdoalto = @plegableizquierdoalto,plegableizquierdoancho = @plegableizquierdoancho,ruta = " & _
                "@ruta,lateralfijoanguloalto = @lateralfijoanguloalto,lateralfijoanguloancho = @lateralfijoanguloancho,lateralfijofrontalalto = " & _
                "@lateralfijofrontalalto,lateralfijofrontalancho = @lateralfijofrontalancho,serieticke = @serieticke,numeroticke = @numeroticke,serieoferta = " & _
                "@serieoferta,numerooferta = @numerooferta,seriepedido = @seriepedido,numeropedido = @numeropedido,seriealbaran = @seriealbaran,numeroalbaran " & _
                "= @numeroalbaran,seriefactura = @seriefactura,numerofactura = @numerofactura WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie " & _
                "= @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDireccionEnvioClienteL(@idcliente numeric(18,0) = 0,@nli numeric(18,0) = 0,@direccion nvarchar(250) = " & _
                "'',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@cpostal nvarchar(250) = '',@telefono nvarchar(250) = '',@contacto " & _
                "nvarchar(250) = '',@fax nvarchar(250) = '',@pais nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE dirreccioneviocliente SET " & _
                "direccion = @direccion,poblacion = @poblacion,provincia = @provincia,cpostal = @cpostal,telefono = @telefono,contacto = @contacto,fax = " & _
                "@fax,pais = @pais WHERE idcliente = @idcliente AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEnvio(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@agencia int = " & _
                "0,@fecha datetime = '1900-01-01',@bultos float = 0,@kilos float = 0,@importe money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE envio SET " & _
                "idagenciat = @agencia,fecha = @fecha,bultos = @bultos,kilos = @kilos,importe = @importe WHERE ejercicio = @ejercicio AND idcentro = @centro " & _
                "AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraDepositoClienteC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM depositocliente WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND serie = @Serie AND numero " & _
                "= @Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaCargo(@cargo int = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM cargo WHERE idcargo = " & _
                "@cargo AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaDepositoCliente(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM depositocliente2 WHERE ejercicio = @Ejercicio AND idcentro = @Idcentro AND " & _
                "serie = @Serie AND numero = @Numero AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaDireccionEnvioCliente(@Cliente numeric(18,0) = 0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON DELETE FROM dirreccioneviocliente WHERE idcliente = @Cliente AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaEnvio(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM envio WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = " & _
                "@serie AND numero = @numero AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoDepositoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM depositocliente WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie " & _
                "AND numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeDocumentoEnvio(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM envio WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeLineaDireccionEnvioCliente(@Cliente numeric(18,0) = 0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "IF EXISTS (SELECT * FROM dirreccioneviocliente WHERE idcliente = @Cliente AND nli = @Nli) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoCargo(@idcargo int = 0,@descripcion nvarchar(250) = '',@idfamilia int = 0,@iva int = 0,@tipoiva int = " & _
                "0,@cantidad float = 0,@dto float = 0,@coste money = 0,@pvp money = 0,@margenc float = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO cargo(idcargo,descripcion,idfamilia,iva,tipoiva,cantidad,dto,coste,pvp,margenc,nli) VALUES " & _
                "(@idcargo,@descripcion,@idfamilia,@iva,@tipoiva,@cantidad,@dto,@coste,@pvp,@margenc,@nli) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoDepositoCliente1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@Pverde bit = 0,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias " & _
                "int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = 0,@liqcomision2 bit = 0,@idtecnico int = " & _
                "0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 " & _
                "money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = " & _
                "0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 " & _
                "money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = " & _
                "'',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario " & _
                "int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = " & _
                "0,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "depositocliente(ejercicio,idcentro,serie,numero,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6,@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoDepositoCliente2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = " & _
                "0,@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= 0,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo " & _
                "int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = " & _
                "0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = " & _
                "'',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = 0,@Marco bit = 0,@lateralizquierdoalto float = " & _
                "0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = " & _
                "0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = " & _
                "0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = " & _
                "'',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO " & _
                "depositocliente2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura) " & _
                "VALUES " & _
                "(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoDireccionEnvioCliente(@idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@direccion nvarchar(250) = " & _
                "'',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@cpostal nvarchar(250) = '',@telefono nvarchar(250) = '',@contacto " & _
                "nvarchar(250) = '',@fax nvarchar(250) = '',@pais nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "dirreccioneviocliente(idcliente,nli,direccion,poblacion,provincia,cpostal,telefono,contacto,fax,pais) VALUES " & _
                "(@idcliente,@Nli,@direccion,@poblacion,@provincia,@cpostal,@telefono,@contacto,@fax,@pais) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEnvio(@ejercicio int = 0,@idcentro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@idagenciat int = " & _
                "0,@fecha datetime = '1900-01-01',@nli numeric(18,0) = 0,@bultos float = 0,@kilos float = 0,@importe money = 0,@tipo int = 0,@ejerdoc int = " & _
                "0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "envio(ejercicio,idcentro,serie,numero,idagenciat,fecha,nli,bultos,kilos,importe,tipo,ejerdoc,centrodoc,seriedoc,numerodoc) VALUES " & _
                "(@ejercicio,@idcentro,@serie,@numero,@idagenciat,@fecha,@nli,@bultos,@kilos,@importe,@tipo,@ejerdoc,@centrodoc,@seriedoc,@numerodoc) RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliCargo(@cargo int = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT " & _
                "MAX(nli) FROM cargo WHERE idcargo = @cargo),0)",
            "CREATE PROCEDURE  gestion_UltNliDepositoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM depositocliente2 WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_UltNliDireccionEnvioCliente(@idCliente numeric(18,0) = 0,@Nli numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM dirreccioneviocliente WHERE idcliente = @idCliente),0)",
            "CREATE PROCEDURE  gestion_UltNliEnvio(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli numeric(18,0) = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM envio WHERE ejercicio = @Ejercicio AND idcentro = " & _
                "@Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalAlbaran(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM albaranventas WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalAlbaranCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM albarancompras WHERE ejercicio " & _
                "= @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalFactura(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM factura WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalFacturaCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM facturac WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalPedido(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM pedidoventas WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalPedidoCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM pedidocompras WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaEntregadoTotalPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(entregado) FROM presupuestoventas WHERE " & _
                "ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalAlbaran(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Total " & _
                "float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "albaranventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalAlbaranCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "albarancompras2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalFactura(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Total " & _
                "float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM factura2 " & _
                "WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalFacturaCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "factura2c WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalPedido(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Total " & _
                "float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "pedidoventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalPedidoCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "pedidocompras2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaImporteTotalPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "presupuestoventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalAlbaran(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "albaranventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalAlbaranCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva " & _
                "int = 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) " & _
                "FROM albarancompras2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalCharter(@idcodigo int = 0,@TotalServicio money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@TotalServicio = ISNULL((SELECT fueraborda * fuerabordacan * fuerabrdaprecio + limpiezaf * limpiezafcan * limpiezafprecio + carburante * " & _
                "carburantecan * carburanteprecio + sabanas * sabanascan * sabanasprecio + limpieza * limpiezacan * limpiezaprecio + azafata * azafatacan * " & _
                "azafataprecio + patron * patroncan * patronprecio + comida * comidacan * comidaprecio + pservicio * pserviciocan * pservicioprecio + " & _
                "catering * cateringcan * cateringprecio + vajilla * vajillacan * vajillaprecio + pseguridad * pseguridadcan * pseguridadprecio + bar * " & _
                "barcan * barprecio + espectaculo * espectaculocan * espectaculoprecio + discoteca * discotecacan * discotecaprecio + chofer * chofercan * " & _
                "choferprecio + fotografo * fotografocan * fotografoprecio + skipper * skippercan * skipperprecio FROM charter WHERE idcodigo = @idcodigo),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalDepositoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva " & _
                "int = 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) " & _
                "FROM depositocliente2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalEntradaAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva " & _
                "int = 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidadservida * precio * (100 - dto) / " & _
                "100) FROM entradaalmacen2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalFactura(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "factura2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalFacturaCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva " & _
                "int = 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) " & _
                "FROM factura2c WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalFacturar(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "facturar2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalkit(@idarticulo nvarchar(250) = '',@TotalCoste float = 0 OUTPUT,@TotalPvp float = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @TotalCoste = ISNULL((SELECT SUM(cantidad * pcoste) FROM kit WHERE idcodigo = @idarticulo),0) SET @TotalPvp " & _
                "= ISNULL((SELECT SUM(cantidad * pvp) FROM kit WHERE idcodigo = @idarticulo),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalOrdenTrabajo(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int " & _
                "= 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "ordentrabajo2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalPedido(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "pedidoventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalPedidoCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int " & _
                "= 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "pedidocompras2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalPresupuesto(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int " & _
                "= 0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "presupuestoventas2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_CalculaTotalSAT(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Iva int = " & _
                "0,@Total float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Total = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM " & _
                "sat2 WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero AND iva = @Iva),0)",
            "CREATE PROCEDURE  gestion_ImporteBIIVAR(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN bi1 WHEN 2 THEN bi2 WHEN 3 THEN bi3 WHEN " & _
                "4 THEN bi4 WHEN 5 THEN bi5 WHEN 6 THEN bi6 WHEN 7 THEN bi7 ELSE 0 END) FROM factura WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteBIIVAS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN bi1 WHEN 2 THEN bi2 WHEN 3 THEN bi3 WHEN " & _
                "4 THEN bi4 WHEN 5 THEN bi5 WHEN 6 THEN bi6 WHEN 7 THEN bi7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaIRPFR(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN irpf1 WHEN 2 THEN irpf2 WHEN 3 THEN irpf3 " & _
                "WHEN 4 THEN irpf4 WHEN 5 THEN irpf5 WHEN 6 THEN irpf6 WHEN 7 THEN irpf7 ELSE 0 END) FROM factura WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaIRPFS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN irpf1 WHEN 2 THEN irpf2 WHEN 3 THEN irpf3 " & _
                "WHEN 4 THEN irpf4 WHEN 5 THEN irpf5 WHEN 6 THEN irpf6 WHEN 7 THEN irpf7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaIVAR(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN iva1 WHEN 2 THEN iva2 WHEN 3 THEN iva3 " & _
                "WHEN 4 THEN iva4 WHEN 5 THEN iva5 WHEN 6 THEN iva6 WHEN 7 THEN iva7 ELSE 0 END) FROM factura WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaIVAS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN iva1 WHEN 2 THEN iva2 WHEN 3 THEN iva3 " & _
                "WHEN 4 THEN iva4 WHEN 5 THEN iva5 WHEN 6 THEN iva6 WHEN 7 THEN iva7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaREQR(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN req1 WHEN 2 THEN req2 WHEN 3 THEN req3 " & _
                "WHEN 4 THEN req4 WHEN 5 THEN req5 WHEN 6 THEN req6 WHEN 7 THEN req7 ELSE 0 END) FROM factura WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteCuotaREQS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN req1 WHEN 2 THEN req2 WHEN 3 THEN req3 " & _
                "WHEN 4 THEN req4 WHEN 5 THEN req5 WHEN 6 THEN req6 WHEN 7 THEN req7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalAlbaranes(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM albaranventas WHERE ejercicio = @Ejercicio AND (@Cliente = 0 OR idcliente = " & _
                "@Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalAlbaranesCompras(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM albarancompras WHERE ejercicio = @Ejercicio AND (@Cliente = 0 " & _
                "OR idproveedor = @Cliente OR idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalFactura(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM factura WHERE ejercicio = @Ejercicio AND (@Cliente = 0 OR idcliente = " & _
                "@Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalFacturaCompras(@Ejercicio int = 0,@Proveedor int = 0,@Importe float = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM facturac WHERE ejercicio = @Ejercicio AND (@Proveedor = 0 OR " & _
                "idproveedor = @Proveedor OR idcliente = @Proveedor)),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalPedidos(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM pedidoventas WHERE ejercicio = @Ejercicio AND (@Cliente = 0 OR idcliente = " & _
                "@Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteEntregadoTotalPresupuestos(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(entregado) FROM presupuestoventas WHERE ejercicio = @Ejercicio AND (@Cliente = 0 OR " & _
                "idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteIVAIVAS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN iva1 WHEN 2 THEN iva2 WHEN 3 THEN iva3 " & _
                "WHEN 4 THEN iva4 WHEN 5 THEN iva5 WHEN 6 THEN iva6 WHEN 7 THEN iva7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalAlbaranes(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM albaranventas2 WHERE ejercicio = @Ejercicio AND " & _
                "(@Cliente = 0 OR idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalAlbaranesCompras(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM albarancompras2 WHERE ejercicio = @Ejercicio AND " & _
                "(@Cliente = 0 OR idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalBIIVAS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN bi1 WHEN 2 THEN bi2 WHEN 3 THEN bi3 " & _
                "WHEN 4 THEN bi4 WHEN 5 THEN bi5 WHEN 6 THEN bi6 WHEN 7 THEN bi7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalFacturas(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM factura2 WHERE ejercicio = @Ejercicio AND (@Cliente = 0 OR " & _
                "idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalFacturasCompras(@Ejercicio int = 0,@Proveedor int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM factura2c WHERE ejercicio = @Ejercicio AND " & _
                "(@Proveedor = 0 OR idcliente = @Proveedor)),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalIVAR(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN iva1 WHEN 2 THEN iva2 WHEN 3 THEN iva3 " & _
                "WHEN 4 THEN iva4 WHEN 5 THEN iva5 WHEN 6 THEN iva6 WHEN 7 THEN iva7 ELSE 0 END) FROM factura WHERE fecha >= @DFecha AND fecha <= @HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalIVAS(@DFecha datetime = '1900-01-01',@HFecha datetime = '1900-01-01',@tipo int = 0,@Importe money = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(CASE @tipo WHEN 1 THEN iva1 WHEN 2 THEN iva2 WHEN 3 THEN iva3 " & _
                "WHEN 4 THEN iva4 WHEN 5 THEN iva5 WHEN 6 THEN iva6 WHEN 7 THEN iva7 ELSE 0 END) FROM facturac WHERE fecha >= @DFecha AND fecha <= " & _
                "@HFecha),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalPedidos(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM pedidoventas2 WHERE ejercicio = @Ejercicio AND (@Cliente = " & _
                "0 OR idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_ImporteTotalPresupuestos(@Ejercicio int = 0,@Cliente int = 0,@Importe float = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Importe = ISNULL((SELECT SUM(cantidad * precio * (100 - dto) / 100) FROM presupuestoventas2 WHERE ejercicio = @Ejercicio AND " & _
                "(@Cliente = 0 OR idcliente = @Cliente)),0)",
            "CREATE PROCEDURE  gestion_TotalFacturasrVentas(@Ultimo int = 0 OUTPUT,@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Ultimo = " & _
                "COUNT(*) FROM facturar WHERE ejercicio = @Ejercicio",
            "CREATE PROCEDURE  gestion_TotalFacturasVentas(@Ultimo int = 0 OUTPUT,@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Ultimo = " & _
                "COUNT(*) FROM factura WHERE ejercicio = @Ejercicio"}
    End Function
End Class
