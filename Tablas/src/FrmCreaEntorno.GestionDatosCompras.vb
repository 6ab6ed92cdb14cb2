Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures that the data layer (Zalrera.Datos: Crea, Modifica, Borra, Existe) calls for purchases, warehouses
    ''' and stock, and production, one statement each. Those that the purchase-order (PedidoCTPV), purchase-invoice (FACTURACSTD) and
    ''' ticket (LineasTPVSTD) blocks already create are not repeated here. Headers and lines are keyed by ejercicio, idcentro, serie,
    ''' numero (and nli); a @centro parameter is idcentro. Deleting a header (...C) deletes the header alone, as
    ''' gestion_BorraTicketC does.
    ''' Purchase orders and forecasts:
    ''' gestion_NuevoPedidoCompras1: A new purchase-order header, one parameter a column, so that both callers find theirs
    ''' (Crea.NuevoPedidoCompras1, @Idcliente the supplier; Crea/Modifica.NuevoPedidoCompras, @Idproveedor). Returns the
    ''' rows inserted.
    ''' gestion_ActualizaPedidoComprasC: Overwrites a purchase-order header found by its key
    ''' (Modifica.ActualizaPedidoCompras1). Returns the rows updated.
    ''' gestion_ActualizaLineasPedidoCompra: Puts the supplier on every line of a purchase order, in both columns its line
    ''' procedures write (Modifica.ActualizaProveedorLineasPedidoCompra). Returns the lines updated.
    ''' gestion_BorraPedidoComprasC: Deletes a purchase-order header (Borra.PedidoComprasC). Returns the rows deleted.
    ''' gestion_LeeDocumentoPedidoCompras: Returns 1 when the purchase order exists, else 0 (Existe.LeePedidoCompras).
    ''' gestion_NuevoPrevistoCompras1: A new purchase forecast (Crea.NuevoPrevistoCompras1). Returns the rows inserted.
    ''' gestion_ActualizaPrevisionComprasC: Overwrites a purchase forecast found by its key; @anual is the annual forecast
    ''' that the insert keeps in previstoanual (Modifica.ActualizaPrevisionCompras1). Returns the rows updated.
    ''' gestion_LeePrevistoCompras: Returns 1 when the purchase forecast exists, else 0 (Existe.LeeprevistoCompras).
    ''' Purchase delivery notes:
    ''' gestion_NuevoAlbaranCompras1: A new purchase delivery-note header (Crea.NuevoAlbaranCompas1). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaAlbaranComprasC: Overwrites a purchase delivery-note header found by its key
    ''' (Modifica.ActualizaAlbaranCompras1). Returns the rows updated.
    ''' gestion_NuevoAlbaranCompras2: A new purchase delivery-note line; @Idcliente is the supplier
    ''' (Crea.NuevoAlbaranComprasL). Returns the rows inserted.
    ''' gestion_ActualizaAlbaranComprasL: Overwrites one purchase delivery-note line found by its key and @Nli
    ''' (Modifica.ActualizaAlbaranCompras2). Returns the rows updated.
    ''' gestion_ActualizaLineasAlbaranCompra: Puts the supplier on every line of a purchase delivery note
    ''' (Modifica.ActualizaProveedorLineasAlbaranCompra). Returns the lines updated.
    ''' gestion_UltNliAlbaranCompras: Line number of the last line of a purchase delivery note, 0 when it has none
    ''' (Existe.UltimaLineaAlbaranCompras2).
    ''' gestion_BorraLineaAlbaranCompras: Deletes one purchase delivery-note line (Borra.BorraLineaAlbaranCompras). Returns
    ''' the rows deleted.
    ''' gestion_BorraLineasAlbaranCompra: Deletes every line of a purchase delivery note (Borra.BorraLineasAlbaranCompra).
    ''' Returns the rows deleted.
    ''' gestion_BorraAlbaranComprasC: Deletes a purchase delivery-note header (Borra.AlbaranComprasC). Returns the rows
    ''' deleted.
    ''' gestion_LeeDocumentoAlbaranProveedor: Returns 1 when the purchase delivery note exists, else 0
    ''' (Existe.LeeAlbaranProveedor).
    ''' Purchase invoices:
    ''' gestion_NuevoFacturaCompras1: A new purchase-invoice header (Crea.NuevoFacturaCompras1). Returns the rows inserted.
    ''' gestion_ActualizaFacturaComprasC: Overwrites a purchase-invoice header found by its key
    ''' (Modifica.ActualizaFacturaCompras1). Returns the rows updated.
    ''' gestion_ActualizaLineasFacturaCompra: Puts the supplier on every line of a purchase invoice, in both columns its
    ''' line procedures write (Modifica.ActualizaClienteLineasFacturaCompra, ActualizaProveedorLineasFacturaCompra). Returns
    ''' the lines updated.
    ''' gestion_BorraLineasFacturaCompra: Deletes every line of a purchase invoice (Borra.BorraLineasFacturaCompra). Returns
    ''' the rows deleted.
    ''' gestion_BorraFacturaComprasC: Deletes a purchase-invoice header (Borra.FacturaComprasC). Returns the rows deleted.
    ''' gestion_LeeDocumentoFacturaProveedor: Returns 1 when the purchase invoice exists, else 0
    ''' (Existe.LeeFacturaProveedor).
    ''' gestion_LeeFacturaCompra: Returns 1 when the purchase invoice exists, else 0 (Existe.LeeFacturaCompra).
    ''' Warehouse and stock: warehouses, entries, transfers, stock counts, stock, serial numbers, packaging:
    ''' gestion_NuevoAlmacen: A new warehouse (Crea.NuevoAlmacen). Returns its idalmacen.
    ''' gestion_LeeAlmacen: The name of a warehouse (Existe.NombreAlmacen); @Nombre keeps its value when the warehouse is
    ''' not there.
    ''' gestion_LeeAlmacenCentro: The warehouse of a centre (Existe.LeeAlmacenCentro); NULL when the centre is not there.
    ''' gestion_NuevoEntradaAlmacen1: A new warehouse-entry header (Crea.NuevoEntradaAlmacen1). Returns the rows inserted.
    ''' gestion_ActualizaEntradaAlmacenC: Overwrites a warehouse-entry header found by its key
    ''' (Modifica.ActualizaEntradaAlmacen1). Returns the rows updated.
    ''' gestion_NuevoEntradaAlmacen2: A new warehouse-entry line (Crea.NuevoEntradaAlmacenL). Returns the rows inserted.
    ''' gestion_ActualizaEntradaAlmacenL: Overwrites one warehouse-entry line found by its key and @Nli
    ''' (Modifica.ActualizaEntradaAlmacen2). Returns the rows updated.
    ''' gestion_UltNliEntradaAlmacen: Line number of the last line of a warehouse entry, 0 when it has none
    ''' (Existe.UltimaLineaEntradaAlmacen2).
    ''' gestion_BorraLineaEntradaAlmacen: Deletes one warehouse-entry line (Borra.BorraLineaEntradaAlmacen). Returns the
    ''' rows deleted.
    ''' gestion_BorraEntradaAlmacenVentasC: Deletes a warehouse-entry header (Borra.EntradaAlmacenVentasC). Returns the rows
    ''' deleted.
    ''' gestion_LeeEntradaAlmacen: Returns 1 when the warehouse entry exists, else 0 (Existe.LeeEntradaAlmacen).
    ''' gestion_LeeMediaEntradaAlmacen: The average price of an article over the warehouse entries of a year, weighted by
    ''' the quantity received; 0 when none (Existe.LeeMediaEntradaAlmacen2).
    ''' gestion_NuevoInventarioAlmacen1: A new stock-count header (Crea.NuevoInventarioAlmacen1). Returns the rows inserted.
    ''' gestion_ActualizaInventarioAlmacenC: Overwrites a stock-count header found by its key
    ''' (Modifica.ActualizaInventarioAlmacen1). Returns the rows updated.
    ''' gestion_NuevoInventarioAlmacen2: A new stock-count line (Crea.NuevoInventarioAlmacenL). Returns the rows inserted.
    ''' gestion_ActualizaInventarioAlmacen2: Overwrites one stock-count line found by its key and @nli; @sotckactual is the
    ''' stock that the insert keeps in stockactual (Modifica.ActualizaInventarioAlmacen2). Returns the rows updated.
    ''' gestion_UltNliInventarioAlmacen: Line number of the last line of a stock count, 0 when it has none
    ''' (Existe.UltimaLineaInventarioAlmacen2).
    ''' gestion_UltNliInventario: The same for Existe.UltimaLineaInventario.
    ''' gestion_BorraLineaInventarioAlmacen: Deletes one stock-count line (Borra.BorraLineaInventarioAlmacen). Returns the
    ''' rows deleted.
    ''' gestion_BorraInventarioC: Deletes a stock-count header (Borra.InventarioC). Returns the rows deleted.
    ''' gestion_LeeDocumentoInventario: Returns 1 when the stock count exists, else 0 (Existe.LeeInventario).
    ''' gestion_NuevoMovimientoAlmacen1: A new warehouse-transfer header (Crea.NuevoMovimientoAlmacen1). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaMovimientoAlmacenC: Overwrites a warehouse-transfer header found by its key
    ''' (Modifica.ActualizaMovimientoAlmacen1). Returns the rows updated.
    ''' gestion_NuevoMovimientoAlmacen2: A new warehouse-transfer line (Crea.NuevoMovimientoAlmacenL). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaMovimientoAlmacenL: Overwrites one warehouse-transfer line found by its key and @Nli; @articulo is
    ''' the article that the insert keeps in idarticulo (Modifica.ActualizaMovimientoAlmacen2). Returns the rows updated.
    ''' gestion_UltNliMovimientoAlmacen: Line number of the last line of a warehouse transfer, 0 when it has none
    ''' (Existe.UltimaLineaMovimientoAlmacen2).
    ''' gestion_BorraLineaMovimientoAlmacen: Deletes one warehouse-transfer line (Borra.BorraLineaMovimientoAlmacen).
    ''' Returns the rows deleted.
    ''' gestion_BorraMovimientoAlmacenC: Deletes a warehouse-transfer header (Borra.MovimientoAlmacenC). Returns the rows
    ''' deleted.
    ''' gestion_LeeDocumentoMovimientoAlmacen: Returns 1 when the warehouse transfer exists, else 0
    ''' (Existe.LeeDocumentoMovimientoAlmacen).
    ''' gestion_ActualizaStock: The maximum, minimum and location of an article in a centre and warehouse
    ''' (Modifica.ActualizaStock); like gestion_ActualizaExistenciasArticulo, a missing stock row is created. Returns the
    ''' rows written.
    ''' gestion_ActualizaStockActual: The same with the quantity in stock (Modifica.ActualizaStockActual).
    ''' gestion_ActualizaStockActualArticulo: The quantity in stock of an article in a centre and warehouse
    ''' (Modifica.ActualizaStockArticulo).
    ''' gestion_ActualizaStockMaximo: The maximum stock of an article in a centre and warehouse
    ''' (Modifica.ActualizaStockMaximo).
    ''' gestion_ActualizaStockMinimo: The minimum stock of an article in a centre and warehouse
    ''' (Modifica.ActualizaStockMinimo).
    ''' gestion_LeeArticuloUnidadesEnvase: The units of the packaging (envases, by the article's tipoenvase) of an article,
    ''' 0 when it has none (Existe.LeeArticuloUnidadesEnvase).
    ''' gestion_NuevoEnvase: A new packaging (Crea.NuevoEnvase). Returns its idcodigo.
    ''' gestion_LeeGarantiaArticulo: The guarantee of an article, 0 when the article is not there
    ''' (Existe.LeeGarantiaArticulo).
    ''' gestion_NuevoNSerie: A new serial number with its source document, supplier, customer documents and return shipment
    ''' (Crea.NuevoNSerie). Returns the rows inserted.
    ''' gestion_ActualizaNSerie: Overwrites a serial number of an article (Modifica.ActualizaNSerie). Returns the rows
    ''' updated.
    ''' gestion_ActualizaTipoNserie: The document type and document of a serial number (Modifica.ActualizaTipoNserie).
    ''' Returns the rows updated.
    ''' gestion_ActualizaLineasNSerie: Puts a serial number on a document line: the document, its customer, date and
    ''' guarantee (Modifica.ActualizaLineasNSerie). Returns the rows updated.
    ''' gestion_ModificaNserie: Moves a serial number from one document (@tipodoc ... @numerodoc) to another (@tipoNew ...
    ''' @numeroNew) with its customer, date and guarantee (Modifica.ModificaNSerie). Returns the rows updated, 0 when the
    ''' serial number is not on the first document.
    ''' gestion_BorraNserie: Deletes a serial number (Borra.BorraNserie). Returns the rows deleted.
    ''' gestion_LeeNSerie: Returns 1 when the serial number exists, else 0 (Existe.LeeNumeroSerie).
    ''' Production: manufacturing and work orders, kits, bills of materials:
    ''' gestion_NuevoOrdenFabricacion1: A new manufacturing-order header (Crea.NuevoOrdenFabricacion1). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaOrdenFabricacionC: Overwrites a manufacturing-order header found by its key
    ''' (Modifica.ActualizaOrdenFabricacion1). Returns the rows updated.
    ''' gestion_ActualizaOrdenFabricacionTerminado: Marks a manufacturing order finished: pagado, end date and state
    ''' (Modifica.ActualizaOrdenFabricacionTerminado). Returns the rows updated.
    ''' gestion_NuevoOrdenFabricacion2: A new manufacturing-order line; both overloads of Crea.NuevoOrdenFabricacionL find
    ''' their parameters. Returns the rows inserted.
    ''' gestion_ActualizaOrdenFabricacionL: Overwrites one manufacturing-order line found by its key and @Nli
    ''' (Modifica.ActualizaOrdenFabricacion2). Returns the rows updated.
    ''' gestion_UltNliOrdenFabricacion: Line number of the last line of a manufacturing order, 0 when it has none
    ''' (Existe.UltimaLineaOrdenFabricacion2).
    ''' gestion_BorraLineaOrdenFabricacion: Deletes one manufacturing-order line (Borra.BorraLineaOrdenFabricacion). Returns
    ''' the rows deleted.
    ''' gestion_LeeDocumentoOrdenFabricacionCliente: Returns 1 when the manufacturing order exists, else 0
    ''' (Existe.LeeOrdenFabricacionCliente).
    ''' gestion_NuevoOrdenTrabajo1: A new work-order header (Crea.NuevoOrdenTrabajo1). Returns the rows inserted.
    ''' gestion_ActualizaOrdenTrabajoC: Overwrites a work-order header found by its key (Modifica.ActualizaOrdenTrabajo1).
    ''' Returns the rows updated.
    ''' gestion_NuevoOrdenTrabajo2: A new work-order line (Crea.NuevoOrdenTrabajoL). Returns the rows inserted.
    ''' gestion_ActualizaOrdenTrabajoL: Overwrites one work-order line found by its key and @Nli
    ''' (Modifica.ActualizaOrdenTrabajo2). Returns the rows updated.
    ''' gestion_ActualizaLineasOrdenTrabajo: Puts the customer on every line of a work order
    ''' (Modifica.ActualizaClienteLineasOrdenTrabajo). Returns the lines updated.
    ''' gestion_UltNliOrdenTrabajo: Line number of the last line of a work order, 0 when it has none
    ''' (Existe.UltimaLineaOrdenTrabajo2).
    ''' gestion_BorraLineaOrdenTrabajo: Deletes one work-order line (Borra.BorraLineaOrdenTrabajo). Returns the rows
    ''' deleted.
    ''' gestion_BorraOrdenTrabajoC: Deletes a work-order header (Borra.OrdenTrabajoC). Returns the rows deleted.
    ''' gestion_LeeDocumentoOrdenTrabajoCliente: Returns 1 when the work order exists, else 0
    ''' (Existe.LeeOrdenTrabajoCliente).
    ''' gestion_LeeOrdenTrabajoAlbaranadoFacturadoSN: The delivery note and the invoice that a work order went into
    ''' (Existe.OrdenTrabajoAlbaranadoFacturado); the outputs keep their values when the order is not there.
    ''' gestion_NuevoKit: A new component (@codarticulo) of a kit article (@idcodigo) (Crea.NuevoKitL). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaKitL: Overwrites one component of a kit (Modifica.ActualizaKit2). Returns the rows updated.
    ''' gestion_BorraLineaKit: Deletes one component (@articulo) of a kit article (@idarticulo) (Borra.BorraLineaKit).
    ''' Returns the rows deleted.
    ''' gestion_NuevoKitModelo: A new component line of a model's kit (Crea.NuevoKitmodeloL). Returns the rows inserted.
    ''' gestion_ActualizaKitModeloL: Overwrites one component line of a model's kit; @codarticulo is the article that the
    ''' insert keeps in idarticulo (Modifica.ActualizaKitModelo2). Returns the rows updated.
    ''' gestion_UltNliKitModelo: Line number of the last component line of a model's kit, 0 when it has none
    ''' (Existe.UltimaLineaKitmodelo2).
    ''' gestion_BorraLineaKitModelo: Deletes one component line of a model's kit (Borra.BorraLineaKitModelo). Returns the
    ''' rows deleted.
    ''' gestion_NuevoEscandalloModelo: A new line of a model's bill of materials (Crea.NuevoEscandalloModeloL). Returns the
    ''' rows inserted.
    ''' gestion_ActualizaEscandalloModeloL: Overwrites one line of a model's bill of materials
    ''' (Modifica.ActualizaEscandalloModelo2). Returns the rows updated.
    ''' gestion_UltNliEscandalloModelo: Line number of the last line of a model's bill of materials, 0 when it has none
    ''' (Existe.UltimaLineaEscandalloModelo).
    ''' gestion_BorraLineaEscandalloModelo: Deletes one line of a model's bill of materials
    ''' (Borra.BorraLineaEscandalloModelo). Returns the rows deleted.
    ''' </summary>
    Private Function ProcedimientosGestionDatosCompras() As String()
        ' Every string starts with CREATE PROCEDURE, two spaces and the name joined to its opening
        ' parenthesis. A split on spaces, '(' and tabs with empty entries removed, as
        ' Procedimientos does, therefore gives PROCEDURE as the second part and the name as the
        ' third. CREATE errors on a procedure that already exists, so running these again needs
        ' the drop first. Every parameter has a default, so callers may send only some. For
        ' gestion_LeeMediaEntradaAlmacen, lines of 10 at 2 and 30 at 3 give (20 + 90) / 40 = 2.75.
        Return New String() {
            "CREATE PROCEDURE  gestion_NuevoPedidoCompras1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01',@Seriepedido char(4) = '',@Numeropedido numeric(18,0) = 0,@Cuenta " & _
                "nvarchar(250) = '',@Cuentaabono nvarchar(250) = '',@Codespecial int = 0,@Req1 money = 0,@Req2 money = 0,@Req3 money = 0,@Req4 money = 0," & _
                "@Req5 money = 0,@Req6 money = 0,@Req7 money = 0,@Norden numeric(18,0) = 0,@Documento nvarchar(250) = '',@Fecdocumento datetime = " & _
                "'1900-01-01',@Fcontabiliza datetime = '1900-01-01',@Npedido numeric(18,0) = 0,@Rectificativa bit = false,@Serierectificativa char(4) = ''," & _
                "@Numerorectificativa numeric(18,0) = 0,@Fecfinanciacion datetime = '1900-01-01',@Referenciapedido nvarchar(250) = '',@Ruta nvarchar(250) = " & _
                "'') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO pedidocompras(ejercicio,idcentro,serie,numero,seriealbaran,numeroalbaran,seriefactura," & _
                "numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono," & _
                "iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde," & _
                "reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable," & _
                "idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5," & _
                "iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion," & _
                "estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia,seriepedido,numeropedido,cuenta," & _
                "cuentaabono,codespecial,req1,req2,req3,req4,req5,req6,req7,norden,documento,fecdocumento,fcontabiliza,npedido,rectificativa," & _
                "serierectificativa,numerorectificativa,fecfinanciacion,referenciapedido,ruta) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Seriealbaran," & _
                "@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado," & _
                "@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona," & _
                "@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking," & _
                "@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2," & _
                "@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6," & _
                "@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario," & _
                "@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia,@Seriepedido,@Numeropedido,@Cuenta,@Cuentaabono," & _
                "@Codespecial,@Req1,@Req2,@Req3,@Req4,@Req5,@Req6,@Req7,@Norden,@Documento,@Fecdocumento,@Fcontabiliza,@Npedido,@Rectificativa," & _
                "@Serierectificativa,@Numerorectificativa,@Fecfinanciacion,@Referenciapedido,@Ruta) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPedidoComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidocompras SET " & _
                "seriealbaran=@Seriealbaran,numeroalbaran=@Numeroalbaran,seriefactura=@Seriefactura,numerofactura=@Numerofactura,idcliente=@Idcliente," & _
                "dto=@Dto,dtopp=@Dtopp,idfpago=@Idfpago,fecha=@Fecha,entregado=@Entregado,observaciones=@Observaciones,facturado=@Facturado," & _
                "contabilizado=@Contabilizado,pagado=@Pagado,naturaleza=@Naturaleza,idcuenta=@Idcuenta,idcuentaabono=@Idcuentaabono,iva=@Iva,bultos=@Bultos," & _
                "idagente1=@Idagente1,comision1=@Comision1,idagente2=@Idagente2,comision2=@Comision2,idmoneda=@Idmoneda,kilos=@Kilos,completo=@Completo," & _
                "idzona=@Idzona,idrepartidor=@Idrepartidor,aceptado=@Aceptado,portes=@Portes,suplidos=@Suplidos,pverde=@Pverde,reqfinanciero=@Reqfinanciero," & _
                "fecsalida=@Fecsalida,idtipoportes=@Idtipoportes,idtransporte=@Idtransporte,expedicion=@expedicion,tracking=@tracking," & _
                "fecprevistasalida=@fecprevistasalida,idcodigoespecia=@idcodigoespecia,fecprevisto=@fecprevisto,caja=@caja,feccontable=@feccontable," & _
                "idincidencias=@idincidencias,fecservicio=@fecservicio,fecvisita=@fecvisita,liqcomision1=@liqcomision1,liqcomision2=@liqcomision2," & _
                "idtecnico=@idtecnico,fecreparacion=@fecreparacion,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4,bi5=@bi5,bi6=@bi6,bi7=@bi7,iva1=@iva1,iva2=@iva2," & _
                "iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,irq1=@irq1,irq2=@irq2,irq3=@irq3,irq4=@irq4,irq5=@irq5,irq6=@irq6,irq7=@irq7," & _
                "irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7,asunto=@asunto,personacontacto=@personacontacto," & _
                "feccomienzo=@feccomienzo,fecfinalizacion=@fecfinalizacion,estado=@estado,fectope=@fectope,idusuario=@idusuario,idproveedor=@idproveedor," & _
                "idserviciocontratado=@idserviciocontratado,idportes=@idportes,idcde=@idcde,idreembolso=@idreembolso,copia=@copia,fechacopia=@fechacopia " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasPedidoCompra(@proveedor int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidocompras2 SET idcliente=@proveedor,idproveedor=@proveedor WHERE " & _
                "ejercicio=@ejercicio AND idcentro=@centro AND serie=@serie AND numero=@numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPedidoComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM pedidocompras WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoPedidoCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM pedidocompras WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoPrevistoCompras1(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@fecha " & _
                "datetime = '1900-01-01',@descripcion nvarchar(250) = '',@previstoanual money = 0,@periodo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO previstocompras(ejercicio,idcentro,serie,numero,fecha,descripcion,previstoanual,periodo) VALUES (@Ejercicio,@centro,@Serie,@Numero," & _
                "@fecha,@descripcion,@previstoanual,@periodo) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPrevisionComprasC(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@fecha datetime = '1900-01-01',@descripcion nvarchar(250) = '',@anual money = 0,@periodo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "previstocompras SET fecha=@fecha,descripcion=@descripcion,previstoanual=@anual,periodo=@periodo WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@centro AND serie=@Serie AND numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeePrevistoCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM previstocompras WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoAlbaranCompras1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = ''," & _
                "@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0," & _
                "@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono " & _
                "nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0," & _
                "@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = false,@Portes money = 0," & _
                "@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int " & _
                "= 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0," & _
                "@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = " & _
                "'1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion " & _
                "datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 " & _
                "money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0," & _
                "@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 " & _
                "money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo " & _
                "datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0," & _
                "@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = false," & _
                "@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO albarancompras(ejercicio,idcentro,serie,numero," & _
                "serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha," & _
                "entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2," & _
                "idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion," & _
                "tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2," & _
                "idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3," & _
                "irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado," & _
                "idportes,idcde,idreembolso,copia,fechacopia) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke,@Serieoferta," & _
                "@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones," & _
                "@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda," & _
                "@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes,@Idtransporte," & _
                "@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita," & _
                "@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1," & _
                "@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion," & _
                "@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaAlbaranComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = ''," & _
                "@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0," & _
                "@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono " & _
                "nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0," & _
                "@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = false,@Portes money = 0," & _
                "@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int " & _
                "= 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0," & _
                "@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = " & _
                "'1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion " & _
                "datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 " & _
                "money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0," & _
                "@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 " & _
                "money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo " & _
                "datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0," & _
                "@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = false," & _
                "@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albarancompras SET serieticke=@Serieticke," & _
                "numeroticke=@Numeroticke,serieoferta=@Serieoferta,numerooferta=@Numerooferta,seriepedido=@Seriepedido,numeropedido=@Numeropedido," & _
                "seriefactura=@Seriefactura,numerofactura=@Numerofactura,idcliente=@Idcliente,dto=@Dto,dtopp=@Dtopp,idfpago=@Idfpago,fecha=@Fecha," & _
                "entregado=@Entregado,observaciones=@Observaciones,facturado=@Facturado,contabilizado=@Contabilizado,pagado=@Pagado,naturaleza=@Naturaleza," & _
                "idcuenta=@Idcuenta,idcuentaabono=@Idcuentaabono,iva=@Iva,bultos=@Bultos,idagente1=@Idagente1,comision1=@Comision1,idagente2=@Idagente2," & _
                "comision2=@Comision2,idmoneda=@idmoneda,kilos=@Kilos,completo=@Completo,idzona=@Idzona,idrepartidor=@Idrepartidor,aceptado=@Aceptado," & _
                "portes=@Portes,suplidos=@Suplidos,pverde=@Pverde,reqfinanciero=@Reqfinanciero,fecsalida=@Fecsalida,idtipoportes=@Idtipoportes," & _
                "idtransporte=@Idtransporte,expedicion=@expedicion,tracking=@tracking,fecprevistasalida=@fecprevistasalida,idcodigoespecia=@idcodigoespecia," & _
                "fecprevisto=@fecprevisto,caja=@caja,feccontable=@feccontable,idincidencias=@idincidencias,fecservicio=@fecservicio,fecvisita=@fecvisita," & _
                "liqcomision1=@liqcomision1,liqcomision2=@liqcomision2,idtecnico=@idtecnico,fecreparacion=@fecreparacion,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4," & _
                "bi5=@bi5,bi6=@bi6,bi7=@bi7,iva1=@iva1,iva2=@iva2,iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,irq1=@irq1,irq2=@irq2,irq3=@irq3," & _
                "irq4=@irq4,irq5=@irq5,irq6=@irq6,irq7=@irq7,irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7," & _
                "asunto=@asunto,personacontacto=@personacontacto,feccomienzo=@feccomienzo,fecfinalizacion=@fecfinalizacion,estado=@estado,fectope=@fectope," & _
                "idusuario=@idusuario,idproveedor=@idproveedor,idserviciocontratado=@idserviciocontratado,idportes=@idportes,idcde=@idcde," & _
                "idreembolso=@idreembolso,copia=@copia,fechacopia=@fechacopia WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoAlbaranCompras2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0," & _
                "@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0," & _
                "@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 " & _
                "nvarchar(250) = '',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false," & _
                "@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto " & _
                "float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0," & _
                "@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0," & _
                "@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = ''," & _
                "@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18," & _
                "0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO albarancompras2(ejercicio," & _
                "idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo," & _
                "dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca," & _
                "suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo," & _
                "marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable," & _
                "plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho," & _
                "lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriefactura," & _
                "numerofactura) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea," & _
                "@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo," & _
                "@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso," & _
                "@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto," & _
                "@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto," & _
                "@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho," & _
                "@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido," & _
                "@seriefactura,@numerofactura) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaAlbaranComprasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0," & _
                "@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0," & _
                "@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 " & _
                "nvarchar(250) = '',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false," & _
                "@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto " & _
                "float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0," & _
                "@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0," & _
                "@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = ''," & _
                "@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18," & _
                "0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albarancompras2 SET " & _
                "idcliente=@Idcliente,idarticulo=@Idarticulo,descripcion=@Descripcion,cantidad=@Cantidad,precio=@Precio,dto=@Dto,dtolinea=@Dtolinea," & _
                "comision1=@Comision1,comision2=@Comision2,idpverde=@Idpverde,iva=@Iva,idalmacen=@Idalmacen,dtokilo=@Dtokilo,dtoeuros=@Dtoeuros," & _
                "comisioneuros1=@Comisioneuros1,comisioneuros2=@Comisioneuros2,canservida=@Canservida,lineacompleta=@Lineacompleta,cajas=@Cajas,largo=@Largo," & _
                "ancho=@Ancho,alto=@Alto,nserie=@Nserie,idtalla=@Idtalla,idcolor=@Idcolor,idmodelo=@Idmodelo,idacabado=@Idacabado,idplaca=@Idplaca," & _
                "suplemento=@Suplemento,tipo=@Tipo,cantidadb=@Cantidadb,idpartida=@Idpartida,idincidencia=@Idincidencia,peso=@Peso,idembalaje=@Idembalaje," & _
                "descripcion2=@Descripcion2,observaciones=@Observaciones,idarticulo2=@Idarticulo2,seriedoc=@Seriedoc,numerodoc=@Numerodoc," & _
                "idusuario=@Idusuario,fijo=@Fijo,marco=@Marco,lateralizquierdoalto=@lateralizquierdoalto,lateralizquierdoancho=@lateralizquierdoancho," & _
                "lateralderechoalto=@lateralderechoalto,lateralderechoancho=@lateralderechoancho,frontalalto=@frontalalto,frontalancho=@frontalancho," & _
                "tipomarco=@tipomarco,tipoplegable=@tipoplegable,plegablederechoalto=@plegablederechoalto,plegablederechoancho=@plegablederechoancho," & _
                "plegableizquierdoalto=@plegableizquierdoalto,plegableizquierdoancho=@plegableizquierdoancho,ruta=@ruta," & _
                "lateralfijoanguloalto=@lateralfijoanguloalto,lateralfijoanguloancho=@lateralfijoanguloancho,lateralfijofrontalalto=@lateralfijofrontalalto," & _
                "lateralfijofrontalancho=@lateralfijofrontalancho,serieticke=@serieticke,numeroticke=@numeroticke,serieoferta=@serieoferta," & _
                "numerooferta=@numerooferta,seriepedido=@seriepedido,numeropedido=@numeropedido,seriefactura=@seriefactura,numerofactura=@numerofactura " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasAlbaranCompra(@proveedor int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE albarancompras2 SET idcliente=@proveedor WHERE ejercicio=@ejercicio AND " & _
                "idcentro=@centro AND serie=@serie AND numero=@numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliAlbaranCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM albarancompras2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaAlbaranCompras(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM albarancompras2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineasAlbaranCompra(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM albarancompras2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraAlbaranComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM albarancompras WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoAlbaranProveedor(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM albarancompras WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie " & _
                "AND numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoFacturaCompras1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = ''," & _
                "@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0," & _
                "@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono " & _
                "nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0," & _
                "@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = false,@Portes money = 0," & _
                "@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int " & _
                "= 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0," & _
                "@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = " & _
                "'1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion " & _
                "datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 " & _
                "money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0," & _
                "@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 " & _
                "money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa " & _
                "numeric(18,0) = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion " & _
                "datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0," & _
                "@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO facturac(ejercicio,idcentro,serie,numero,serieticke,numeroticke,serieoferta,numerooferta," & _
                "seriepedido,numeropedido,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado," & _
                "pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor," & _
                "aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia," & _
                "fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6," & _
                "bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,rectificativa," & _
                "serierectificativa,numerorectificativa,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor," & _
                "idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Serieticke,@Numeroticke," & _
                "@Serieoferta,@Numerooferta,@Seriepedido,@Numeropedido,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado," & _
                "@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2," & _
                "@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero,@Fecsalida,@Idtipoportes," & _
                "@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio," & _
                "@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6," & _
                "@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@rectificativa,@serierectificativa," & _
                "@numerorectificativa,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado," & _
                "@idportes,@idcde,@idreembolso,@copia,@fechacopia) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaFacturaComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Serieticke char(4) = '',@Numeroticke numeric(18,0) = 0,@Serieoferta char(4) = '',@Numerooferta numeric(18,0) = 0,@Seriepedido char(4) = ''," & _
                "@Numeropedido numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@Dto float = 0," & _
                "@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones nvarchar(1000) = '',@Facturado bit = " & _
                "false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = '',@Idcuentaabono " & _
                "nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = 0,@Comision2 float = 0," & _
                "@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = false,@Portes money = 0," & _
                "@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01',@Idtipoportes int = 0,@Idtransporte int " & _
                "= 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = '1900-01-01',@idcodigoespecia int = 0," & _
                "@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01',@idincidencias int = 0,@fecservicio datetime = " & _
                "'1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit = false,@idtecnico int = 0,@fecreparacion " & _
                "datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 " & _
                "money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money = 0,@irq1 money = 0,@irq2 money = 0," & _
                "@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 " & _
                "money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@rectificativa int = 0,@serierectificativa char(4) = '',@numerorectificativa " & _
                "numeric(18,0) = 0,@asunto nvarchar(1000) = '',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion " & _
                "datetime = '1900-01-01',@estado int = 0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0," & _
                "@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON UPDATE facturac SET serieticke=@Serieticke,numeroticke=@Numeroticke,serieoferta=@Serieoferta," & _
                "numerooferta=@Numerooferta,seriepedido=@Seriepedido,numeropedido=@Numeropedido,seriefactura=@Seriefactura,numerofactura=@Numerofactura," & _
                "idcliente=@Idcliente,dto=@Dto,dtopp=@Dtopp,idfpago=@Idfpago,fecha=@Fecha,entregado=@Entregado,observaciones=@Observaciones," & _
                "facturado=@Facturado,contabilizado=@Contabilizado,pagado=@Pagado,naturaleza=@Naturaleza,idcuenta=@Idcuenta,idcuentaabono=@Idcuentaabono," & _
                "iva=@Iva,bultos=@Bultos,idagente1=@Idagente1,comision1=@Comision1,idagente2=@Idagente2,comision2=@Comision2,idmoneda=@idmoneda,kilos=@Kilos," & _
                "completo=@Completo,idzona=@Idzona,idrepartidor=@Idrepartidor,aceptado=@Aceptado,portes=@Portes,suplidos=@Suplidos,pverde=@Pverde," & _
                "reqfinanciero=@Reqfinanciero,fecsalida=@Fecsalida,idtipoportes=@Idtipoportes,idtransporte=@Idtransporte,expedicion=@expedicion," & _
                "tracking=@tracking,fecprevistasalida=@fecprevistasalida,idcodigoespecia=@idcodigoespecia,fecprevisto=@fecprevisto,caja=@caja," & _
                "feccontable=@feccontable,idincidencias=@idincidencias,fecservicio=@fecservicio,fecvisita=@fecvisita,liqcomision1=@liqcomision1," & _
                "liqcomision2=@liqcomision2,idtecnico=@idtecnico,fecreparacion=@fecreparacion,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4,bi5=@bi5,bi6=@bi6,bi7=@bi7," & _
                "iva1=@iva1,iva2=@iva2,iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,irq1=@irq1,irq2=@irq2,irq3=@irq3,irq4=@irq4,irq5=@irq5," & _
                "irq6=@irq6,irq7=@irq7,irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7," & _
                "rectificativa=@rectificativa,serierectificativa=@serierectificativa,numerorectificativa=@numerorectificativa,asunto=@asunto," & _
                "personacontacto=@personacontacto,feccomienzo=@feccomienzo,fecfinalizacion=@fecfinalizacion,estado=@estado,fectope=@fectope," & _
                "idusuario=@idusuario,idproveedor=@idproveedor,idserviciocontratado=@idserviciocontratado,idportes=@idportes,idcde=@idcde," & _
                "idreembolso=@idreembolso,copia=@copia,fechacopia=@fechacopia WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasFacturaCompra(@proveedor int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE factura2c SET idcliente=@proveedor,idproveedor=@proveedor WHERE " & _
                "ejercicio=@ejercicio AND idcentro=@centro AND serie=@serie AND numero=@numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineasFacturaCompra(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM factura2c WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraFacturaComprasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM facturac WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoFacturaProveedor(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM facturac WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeFacturaCompra(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM facturac WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoAlmacen(@Descripcion nvarchar(250) = '',@Direccion nvarchar(250) = '',@Poblacion nvarchar(250) = ''," & _
                "@Provincia nvarchar(250) = '',@Codpostal nvarchar(250) = '',@Telefono nvarchar(250) = '',@Observaciones nvarchar(1000) = '',@Pais " & _
                "nvarchar(250) = '',@Fecalta datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO almacen(descripcion,direccion,poblacion," & _
                "provincia,codpostal,telefono,observaciones,pais,fecalta) VALUES (@Descripcion,@Direccion,@Poblacion,@Provincia,@Codpostal,@Telefono," & _
                "@Observaciones,@Pais,@Fecalta) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeAlmacen(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Nombre = " & _
                "descripcion FROM almacen WHERE idalmacen=@Codigo",
            "CREATE PROCEDURE  gestion_LeeAlmacenCentro(@Codigo int = 0,@Almacen int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Almacen = " & _
                "idalmacen FROM centro WHERE idcodigo=@Codigo",
            "CREATE PROCEDURE  gestion_NuevoEntradaAlmacen1(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@fecha " & _
                "datetime = '1900-01-01',@Idproveedor numeric(18,0) = 0,@Idfpago int = 0,@idagente int = 0,@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 " & _
                "money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0," & _
                "@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money " & _
                "= 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@idtransporte " & _
                "int = 0,@dto float = 0,@dtopp float = 0,@idcliente numeric(18,0) = 0,@idportes int = 0,@estado int = 0,@idusuario int = 0,@completo bit = " & _
                "false,@kilos float = 0,@bultos numeric(18,0) = 0,@iva int = 0,@observaciones nvarchar(1000) = '',@tipo int = 0,@ejerdoc int = 0,@centrodoc " & _
                "int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@idalmacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "entradaalmacen(ejercicio,idcentro,serie,numero,fecha,idproveedor,idfpago,idagente,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6," & _
                "iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,idtransporte,dto,dtopp,idcliente,idportes,estado," & _
                "idusuario,completo,kilos,bultos,iva,observaciones,tipo,ejerdoc,centrodoc,seriedoc,numerodoc,idalmacen) VALUES (@Ejercicio,@centro,@Serie," & _
                "@Numero,@fecha,@Idproveedor,@Idfpago,@idagente,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2," & _
                "@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@idtransporte,@dto,@dtopp,@idcliente,@idportes,@estado," & _
                "@idusuario,@completo,@kilos,@bultos,@iva,@observaciones,@tipo,@ejerdoc,@centrodoc,@seriedoc,@numerodoc,@idalmacen) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEntradaAlmacenC(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@fecha " & _
                "datetime = '1900-01-01',@Idproveedor numeric(18,0) = 0,@Idfpago int = 0,@idagente int = 0,@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 " & _
                "money = 0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0," & _
                "@iva6 money = 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money " & _
                "= 0,@irpf1 money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@idtransporte " & _
                "int = 0,@dto float = 0,@dtopp float = 0,@idcliente numeric(18,0) = 0,@idportes int = 0,@estado int = 0,@idusuario int = 0,@completo bit = " & _
                "false,@kilos float = 0,@bultos numeric(18,0) = 0,@iva int = 0,@observaciones nvarchar(1000) = '',@tipo int = 0,@ejerdoc int = 0,@centrodoc " & _
                "int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@idalmacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE entradaalmacen SET " & _
                "fecha=@fecha,idproveedor=@Idproveedor,idfpago=@Idfpago,idagente=@idagente,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4,bi5=@bi5,bi6=@bi6,bi7=@bi7," & _
                "iva1=@iva1,iva2=@iva2,iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,req1=@req1,req2=@req2,req3=@req3,req4=@req4,req5=@req5," & _
                "req6=@req6,req7=@req7,irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7,idtransporte=@idtransporte," & _
                "dto=@dto,dtopp=@dtopp,idcliente=@idcliente,idportes=@idportes,estado=@estado,idusuario=@idusuario,completo=@completo,kilos=@kilos," & _
                "bultos=@bultos,iva=@iva,observaciones=@observaciones,tipo=@tipo,ejerdoc=@ejerdoc,centrodoc=@centrodoc,seriedoc=@seriedoc," & _
                "numerodoc=@numerodoc,idalmacen=@idalmacen WHERE ejercicio=@Ejercicio AND idcentro=@centro AND serie=@Serie AND numero=@Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEntradaAlmacen2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@idalmacen int = 0,@Nli numeric(18,0) = 0,@fecha datetime = '1900-01-01',@idarticulo nvarchar(250) = '',@descripcion nvarchar(250) = ''," & _
                "@Cantidadpedida float = 0,@Cantidadservida float = 0,@idproveedor numeric(18,0) = 0,@Precio money = 0,@tipo int = 0,@EjerDoc int = 0," & _
                "@CentroDoc int = 0,@SerieDoc char(4) = '',@NumeroDoc numeric(18,0) = 0,@idcliente numeric(18,0) = 0,@idtalla int = 0,@idcolor int = 0," & _
                "@idmodelo int = 0,@idplaca int = 0,@idincidencia int = 0,@observaciones nvarchar(1000) = '',@nserie nvarchar(250) = '',@dto float = 0,@iva " & _
                "int = 0,@idpartida int = 0,@idembalaje int = 0,@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO entradaalmacen2(ejercicio," & _
                "idcentro,serie,numero,idalmacen,nli,fecha,idarticulo,descripcion,cantidadpedida,cantidadservida,idproveedor,precio,tipo,ejerdoc,centrodoc," & _
                "seriedoc,numerodoc,idcliente,idtalla,idcolor,idmodelo,idplaca,idincidencia,observaciones,nserie,dto,iva,idpartida,idembalaje,idusuario) " & _
                "VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@idalmacen,@Nli,@fecha,@idarticulo,@descripcion,@Cantidadpedida,@Cantidadservida,@idproveedor," & _
                "@Precio,@tipo,@EjerDoc,@CentroDoc,@SerieDoc,@NumeroDoc,@idcliente,@idtalla,@idcolor,@idmodelo,@idplaca,@idincidencia,@observaciones,@nserie," & _
                "@dto,@iva,@idpartida,@idembalaje,@idusuario) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEntradaAlmacenL(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@idalmacen int = 0,@Nli numeric(18,0) = 0,@fecha datetime = '1900-01-01',@idarticulo nvarchar(250) = '',@descripcion nvarchar(250) = ''," & _
                "@Cantidadpedida float = 0,@Cantidadservida float = 0,@idproveedor numeric(18,0) = 0,@Precio money = 0,@tipo int = 0,@EjerDoc int = 0," & _
                "@CentroDoc int = 0,@SerieDoc char(4) = '',@NumeroDoc numeric(18,0) = 0,@idcliente numeric(18,0) = 0,@idtalla int = 0,@idcolor int = 0," & _
                "@idmodelo int = 0,@idplaca int = 0,@idincidencia int = 0,@observaciones nvarchar(1000) = '',@nserie nvarchar(250) = '',@dto float = 0,@iva " & _
                "int = 0,@idpartida int = 0,@idembalaje int = 0,@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE entradaalmacen2 SET " & _
                "idalmacen=@idalmacen,fecha=@fecha,idarticulo=@idarticulo,descripcion=@descripcion,cantidadpedida=@Cantidadpedida," & _
                "cantidadservida=@Cantidadservida,idproveedor=@idproveedor,precio=@Precio,tipo=@tipo,ejerdoc=@EjerDoc,centrodoc=@CentroDoc," & _
                "seriedoc=@SerieDoc,numerodoc=@NumeroDoc,idcliente=@idcliente,idtalla=@idtalla,idcolor=@idcolor,idmodelo=@idmodelo,idplaca=@idplaca," & _
                "idincidencia=@idincidencia,observaciones=@observaciones,nserie=@nserie,dto=@dto,iva=@iva,idpartida=@idpartida,idembalaje=@idembalaje," & _
                "idusuario=@idusuario WHERE ejercicio=@Ejercicio AND idcentro=@centro AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliEntradaAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int = " & _
                "0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM entradaalmacen2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaEntradaAlmacen(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM entradaalmacen2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEntradaAlmacenVentasC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM entradaalmacen WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeEntradaAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM entradaalmacen WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeMediaEntradaAlmacen(@Ejercicio int = 0,@articulo nvarchar(250) = '',@PrecioMedio money = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Cantidad float SET @Cantidad = ISNULL((SELECT SUM(cantidadservida) FROM entradaalmacen2 WHERE " & _
                "ejercicio=@Ejercicio AND idarticulo=@articulo),0) IF @Cantidad = 0 SET @PrecioMedio = 0 ELSE SET @PrecioMedio = (SELECT SUM(precio * " & _
                "cantidadservida) FROM entradaalmacen2 WHERE ejercicio=@Ejercicio AND idarticulo=@articulo) / @Cantidad",
            "CREATE PROCEDURE  gestion_NuevoInventarioAlmacen1(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@fecha " & _
                "datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@almacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "inventarioalmacen(ejercicio,idcentro,serie,numero,fecha,observaciones,almacen) VALUES (@Ejercicio,@centro,@Serie,@Numero,@fecha," & _
                "@observaciones,@almacen) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaInventarioAlmacenC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@numero numeric(18,0) = 0," & _
                "@Fecha datetime = '1900-01-01',@Observaciones nvarchar(1000) = '',@almacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "inventarioalmacen SET fecha=@Fecha,observaciones=@Observaciones,almacen=@almacen WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoInventarioAlmacen2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@stockactual float = 0,@inventario float = 0,@aplicar bit = false,@Nli " & _
                "numeric(18,0) = 0,@idalmacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO inventarioalmacen2(ejercicio,idcentro,serie,numero," & _
                "idarticulo,descripcion,stockactual,inventario,aplicar,nli,idalmacen) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idarticulo,@Descripcion," & _
                "@stockactual,@inventario,@aplicar,@Nli,@idalmacen) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaInventarioAlmacen2(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@idarticulo nvarchar(250) = '',@descripcion nvarchar(250) = '',@sotckactual float = 0,@inventario float = 0,@aplicar bit = false,@idalmacen " & _
                "int = 0,@nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE inventarioalmacen2 SET idarticulo=@idarticulo," & _
                "descripcion=@descripcion,stockactual=@sotckactual,inventario=@inventario,aplicar=@aplicar,idalmacen=@idalmacen WHERE ejercicio=@Ejercicio " & _
                "AND idcentro=@centro AND serie=@Serie AND numero=@Numero AND nli=@nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliInventarioAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int " & _
                "= 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM inventarioalmacen2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_UltNliInventario(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM inventarioalmacen2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaInventarioAlmacen(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM inventarioalmacen2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro " & _
                "AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraInventarioC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM inventarioalmacen WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoInventario(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM inventarioalmacen WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie " & _
                "AND numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoMovimientoAlmacen1(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@almacenorigen int = 0,@almacendestino int = 0,@fecha datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@idusuario int = 0,@estado " & _
                "int = 0,@completo bit = false,@kilos float = 0,@bultos numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "movimientoalmacen(ejercicio,idcentro,serie,numero,almacenorigen,almacendestino,fecha,observaciones,idusuario,estado,completo,kilos,bultos) " & _
                "VALUES (@Ejercicio,@centro,@Serie,@Numero,@almacenorigen,@almacendestino,@fecha,@observaciones,@idusuario,@estado,@completo,@kilos,@bultos) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaMovimientoAlmacenC(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Almacenorigen int = 0,@AlmacenDestino int = 0,@Fecha datetime = '1900-01-01',@Observaciones nvarchar(1000) = '',@idusuario int = 0,@Estado " & _
                "int = 0,@Completo bit = false,@Kilos float = 0,@Bultos numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE movimientoalmacen SET " & _
                "almacenorigen=@Almacenorigen,almacendestino=@AlmacenDestino,fecha=@Fecha,observaciones=@Observaciones,idusuario=@idusuario,estado=@Estado," & _
                "completo=@Completo,kilos=@Kilos,bultos=@Bultos WHERE ejercicio=@Ejercicio AND idcentro=@centro AND serie=@Serie AND numero=@Numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoMovimientoAlmacen2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO movimientoalmacen2(ejercicio,idcentro,serie,numero,nli,idarticulo,descripcion,cantidad) VALUES (@Ejercicio,@Idcentro,@Serie," & _
                "@Numero,@Nli,@Idarticulo,@Descripcion,@Cantidad) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaMovimientoAlmacenL(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0,@Descripcion nvarchar(250) = '',@Cantidad float = 0,@articulo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE movimientoalmacen2 SET descripcion=@Descripcion,cantidad=@Cantidad,idarticulo=@articulo WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@centro AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliMovimientoAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int " & _
                "= 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM movimientoalmacen2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaMovimientoAlmacen(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM movimientoalmacen2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro " & _
                "AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraMovimientoAlmacenC(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM movimientoalmacen WHERE ejercicio=@Ejercicio AND idcentro=@centro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoMovimientoAlmacen(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM movimientoalmacen WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND " & _
                "serie=@Serie AND numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_ActualizaStock(@idcodigo nvarchar(50) = '',@centro int = 0,@almacen int = 0,@cantidadmaxima float = 0," & _
                "@cantidadminima float = 0,@Localizacion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Filas int UPDATE stock SET " & _
                "maximo=@cantidadmaxima,minimo=@cantidadminima,localizacion=@Localizacion WHERE idcodigo=@idcodigo AND idcentro=@centro AND " & _
                "idalmacen=@almacen SET @Filas = @@ROWCOUNT IF @Filas = 0 BEGIN INSERT INTO stock(idcodigo,idcentro,idalmacen,maximo,minimo,localizacion) " & _
                "VALUES (@idcodigo,@centro,@almacen,@cantidadmaxima,@cantidadminima,@Localizacion) SET @Filas = @@ROWCOUNT END RETURN @Filas",
            "CREATE PROCEDURE  gestion_ActualizaStockActual(@idcodigo nvarchar(50) = '',@centro int = 0,@almacen int = 0,@cantidadmaxima float = 0," & _
                "@cantidadminima float = 0,@Localizacion nvarchar(250) = '',@actual float = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Filas int UPDATE " & _
                "stock SET maximo=@cantidadmaxima,minimo=@cantidadminima,localizacion=@Localizacion,actual=@actual WHERE idcodigo=@idcodigo AND " & _
                "idcentro=@centro AND idalmacen=@almacen SET @Filas = @@ROWCOUNT IF @Filas = 0 BEGIN INSERT INTO stock(idcodigo,idcentro,idalmacen,maximo," & _
                "minimo,localizacion,actual) VALUES (@idcodigo,@centro,@almacen,@cantidadmaxima,@cantidadminima,@Localizacion,@actual) SET @Filas = " & _
                "@@ROWCOUNT END RETURN @Filas",
            "CREATE PROCEDURE  gestion_ActualizaStockActualArticulo(@idcodigo nvarchar(50) = '',@Centro int = 0,@Almacen int = 0,@actual float = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Filas int UPDATE stock SET actual=@actual WHERE idcodigo=@idcodigo AND idcentro=@Centro AND " & _
                "idalmacen=@Almacen SET @Filas = @@ROWCOUNT IF @Filas = 0 BEGIN INSERT INTO stock(idcodigo,idcentro,idalmacen,actual) VALUES (@idcodigo," & _
                "@Centro,@Almacen,@actual) SET @Filas = @@ROWCOUNT END RETURN @Filas",
            "CREATE PROCEDURE  gestion_ActualizaStockMaximo(@idcodigo nvarchar(50) = '',@centro int = 0,@almacen int = 0,@cantidad float = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Filas int UPDATE stock SET maximo=@cantidad WHERE idcodigo=@idcodigo AND idcentro=@centro AND " & _
                "idalmacen=@almacen SET @Filas = @@ROWCOUNT IF @Filas = 0 BEGIN INSERT INTO stock(idcodigo,idcentro,idalmacen,maximo) VALUES (@idcodigo," & _
                "@centro,@almacen,@cantidad) SET @Filas = @@ROWCOUNT END RETURN @Filas",
            "CREATE PROCEDURE  gestion_ActualizaStockMinimo(@idcodigo nvarchar(50) = '',@centro int = 0,@almacen int = 0,@cantidad float = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DECLARE @Filas int UPDATE stock SET minimo=@cantidad WHERE idcodigo=@idcodigo AND idcentro=@centro AND " & _
                "idalmacen=@almacen SET @Filas = @@ROWCOUNT IF @Filas = 0 BEGIN INSERT INTO stock(idcodigo,idcentro,idalmacen,minimo) VALUES (@idcodigo," & _
                "@centro,@almacen,@cantidad) SET @Filas = @@ROWCOUNT END RETURN @Filas",
            "CREATE PROCEDURE  gestion_LeeArticuloUnidadesEnvase(@Codigo nvarchar(50) = '',@Unidades float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "DECLARE @Envase int SET @Envase = ISNULL((SELECT tipoenvase FROM articulo WHERE idcodigo=@Codigo),0) SET @Unidades = ISNULL((SELECT " & _
                "unidades FROM envases WHERE idcodigo=@Envase),0)",
            "CREATE PROCEDURE  gestion_NuevoEnvase(@Descripcion nvarchar(250) = '',@tipo int = 0,@peso float = 0,@observaciones nvarchar(1000) = ''," & _
                "@idmarca int = 0,@idproveedor numeric(10,0) = 0,@idpais int = 0,@unidades float = 0,@codbarras nvarchar(250) = '',@idvariedad int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO envases(descripcion,tipo,peso,observaciones,idmarca,idproveedor,idpais,unidades,codbarras," & _
                "idvariedad) VALUES (@Descripcion,@tipo,@peso,@observaciones,@idmarca,@idproveedor,@idpais,@unidades,@codbarras,@idvariedad) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeGarantiaArticulo(@Codigo nvarchar(50) = '',@Garantia int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Garantia = ISNULL((SELECT garantia FROM articulo WHERE idcodigo=@Codigo),0)",
            "CREATE PROCEDURE  gestion_NuevoNSerie(@nserie nvarchar(250) = '',@articulo nvarchar(250) = '',@idmarca int = 0,@idmodelo int = 0,@Idcolor " & _
                "int = 0,@ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc int = 0,@tipodoc int = 0,@documento nvarchar(250) = ''," & _
                "@fecrecepcion datetime = '1900-01-01',@fecdocumento datetime = '1900-01-01',@garantiaprov nvarchar(250) = '',@proveedor int = 0," & _
                "@fecsalidaprov datetime = '1900-01-01',@agenciaenvioprov int = 0,@observaciones nvarchar(1000) = '',@garantiacli nvarchar(250) = ''," & _
                "@cliente int = 0,@serieticket char(4) = '',@numeroticket int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@seriefactura char(4) = " & _
                "'',@numerofactura int = 0,@accesorios nvarchar(250) = '',@serierma char(4) = '',@numerorma int = 0,@documentorma nvarchar(250) = ''," & _
                "@idagenciaenvio int = 0,@fecenviorma datetime = '1900-01-01',@estadorma int = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "nserie(nserie,articulo,idmarca,idmodelo,idcolor,ejerdoc,centrodoc,seriedoc,numerodoc,tipodoc,documento,fecrecepcion,fecdocumento," & _
                "garantiaprov,proveedor,fecsalidaprov,agenciaenvioprov,observaciones,garantiacli,cliente,serieticket,numeroticket,seriealbaran,numeroalbaran," & _
                "seriefactura,numerofactura,accesorios,serierma,numerorma,documentorma,idagenciaenvio,fecenviorma,estadorma,nli) VALUES (@nserie,@articulo," & _
                "@idmarca,@idmodelo,@Idcolor,@ejerdoc,@centrodoc,@seriedoc,@numerodoc,@tipodoc,@documento,@fecrecepcion,@fecdocumento,@garantiaprov," & _
                "@proveedor,@fecsalidaprov,@agenciaenvioprov,@observaciones,@garantiacli,@cliente,@serieticket,@numeroticket,@seriealbaran,@numeroalbaran," & _
                "@seriefactura,@numerofactura,@accesorios,@serierma,@numerorma,@documentorma,@idagenciaenvio,@fecenviorma,@estadorma,@nli) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaNSerie(@nserie nvarchar(250) = '',@articulo nvarchar(250) = '',@idmarca int = 0,@idmodelo int = 0," & _
                "@Idcolor int = 0,@ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc int = 0,@tipodoc int = 0,@documento nvarchar(250) = " & _
                "'',@fecrecepcion datetime = '1900-01-01',@fecdocumento datetime = '1900-01-01',@garantiaprov nvarchar(250) = '',@proveedor int = 0," & _
                "@fecsalidaprov datetime = '1900-01-01',@agenciaenvioprov int = 0,@observaciones nvarchar(1000) = '',@garantiacli nvarchar(250) = ''," & _
                "@cliente int = 0,@serieticket char(4) = '',@numeroticket int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@seriefactura char(4) = " & _
                "'',@numerofactura int = 0,@accesorios nvarchar(250) = '',@serierma char(4) = '',@numerorma int = 0,@documentorma nvarchar(250) = ''," & _
                "@idagenciaenvio int = 0,@fecenviorma datetime = '1900-01-01',@estadorma int = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "nserie SET idmarca=@idmarca,idmodelo=@idmodelo,idcolor=@Idcolor,ejerdoc=@ejerdoc,centrodoc=@centrodoc,seriedoc=@seriedoc," & _
                "numerodoc=@numerodoc,tipodoc=@tipodoc,documento=@documento,fecrecepcion=@fecrecepcion,fecdocumento=@fecdocumento,garantiaprov=@garantiaprov," & _
                "proveedor=@proveedor,fecsalidaprov=@fecsalidaprov,agenciaenvioprov=@agenciaenvioprov,observaciones=@observaciones,garantiacli=@garantiacli," & _
                "cliente=@cliente,serieticket=@serieticket,numeroticket=@numeroticket,seriealbaran=@seriealbaran,numeroalbaran=@numeroalbaran," & _
                "seriefactura=@seriefactura,numerofactura=@numerofactura,accesorios=@accesorios,serierma=@serierma,numerorma=@numerorma," & _
                "documentorma=@documentorma,idagenciaenvio=@idagenciaenvio,fecenviorma=@fecenviorma,estadorma=@estadorma,nli=@nli WHERE nserie=@nserie AND " & _
                "articulo=@articulo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTipoNserie(@nserie nvarchar(250) = '',@tipodoc int = 0,@ejerdoc int = 0,@centrodoc int = 0,@seriedoc " & _
                "char(4) = '',@numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE nserie SET tipodoc=@tipodoc,ejerdoc=@ejerdoc,centrodoc=@centrodoc," & _
                "seriedoc=@seriedoc,numerodoc=@numerodoc WHERE nserie=@nserie RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasNSerie(@nserie nvarchar(250) = '',@CliPro int = 0,@Fecha datetime = '1900-01-01',@Garantia int = 0," & _
                "@tipodoc int = 0,@ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "nserie SET cliente=@CliPro,fecdocumento=@Fecha,garantiacli=@Garantia,tipodoc=@tipodoc,ejerdoc=@ejerdoc,centrodoc=@centrodoc," & _
                "seriedoc=@seriedoc,numerodoc=@numerodoc WHERE nserie=@nserie RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ModificaNserie(@nserie nvarchar(250) = '',@CliPro int = 0,@Fecha datetime = '1900-01-01',@Garantia int = 0," & _
                "@tipodoc int = 0,@ejerdoc int = 0,@centrodoc int = 0,@seriedoc char(4) = '',@numerodoc int = 0,@tipoNew int = 0,@ejerNew int = 0,@centroNew " & _
                "int = 0,@serieNew char(4) = '',@numeroNew int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE nserie SET cliente=@CliPro,fecdocumento=@Fecha," & _
                "garantiacli=@Garantia,tipodoc=@tipoNew,ejerdoc=@ejerNew,centrodoc=@centroNew,seriedoc=@serieNew,numerodoc=@numeroNew WHERE nserie=@nserie " & _
                "AND tipodoc=@tipodoc AND ejerdoc=@ejerdoc AND centrodoc=@centrodoc AND seriedoc=@seriedoc AND numerodoc=@numerodoc RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraNserie(@nserie nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM nserie WHERE nserie=@nserie " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeNSerie(@nserie nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM nserie WHERE " & _
                "nserie=@nserie) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoOrdenFabricacion1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO ordenfabricacion(ejercicio," & _
                "idcentro,serie,numero,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones," & _
                "facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo," & _
                "idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida," & _
                "idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2," & _
                "bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto," & _
                "personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia," & _
                "fechacopia) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp," & _
                "@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1," & _
                "@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero," & _
                "@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable," & _
                "@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2," & _
                "@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6,@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto," & _
                "@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso," & _
                "@copia,@fechacopia) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaOrdenFabricacionC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ordenfabricacion SET " & _
                "seriealbaran=@Seriealbaran,numeroalbaran=@Numeroalbaran,seriefactura=@Seriefactura,numerofactura=@Numerofactura,idcliente=@Idcliente," & _
                "dto=@Dto,dtopp=@Dtopp,idfpago=@Idfpago,fecha=@Fecha,entregado=@Entregado,observaciones=@Observaciones,facturado=@Facturado," & _
                "contabilizado=@Contabilizado,pagado=@Pagado,naturaleza=@Naturaleza,idcuenta=@Idcuenta,idcuentaabono=@Idcuentaabono,iva=@Iva,bultos=@Bultos," & _
                "idagente1=@Idagente1,comision1=@Comision1,idagente2=@Idagente2,comision2=@Comision2,idmoneda=@Idmoneda,kilos=@Kilos,completo=@Completo," & _
                "idzona=@Idzona,idrepartidor=@Idrepartidor,aceptado=@Aceptado,portes=@Portes,suplidos=@Suplidos,pverde=@Pverde,reqfinanciero=@Reqfinanciero," & _
                "fecsalida=@Fecsalida,idtipoportes=@Idtipoportes,idtransporte=@Idtransporte,expedicion=@expedicion,tracking=@tracking," & _
                "fecprevistasalida=@fecprevistasalida,idcodigoespecia=@idcodigoespecia,fecprevisto=@fecprevisto,caja=@caja,feccontable=@feccontable," & _
                "idincidencias=@idincidencias,fecservicio=@fecservicio,fecvisita=@fecvisita,liqcomision1=@liqcomision1,liqcomision2=@liqcomision2," & _
                "idtecnico=@idtecnico,fecreparacion=@fecreparacion,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4,bi5=@bi5,bi6=@bi6,bi7=@bi7,iva1=@iva1,iva2=@iva2," & _
                "iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,irq1=@irq1,irq2=@irq2,irq3=@irq3,irq4=@irq4,irq5=@irq5,irq6=@irq6,irq7=@irq7," & _
                "irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7,asunto=@asunto,personacontacto=@personacontacto," & _
                "feccomienzo=@feccomienzo,fecfinalizacion=@fecfinalizacion,estado=@estado,fectope=@fectope,idusuario=@idusuario,idproveedor=@idproveedor," & _
                "idserviciocontratado=@idserviciocontratado,idportes=@idportes,idcde=@idcde,idreembolso=@idreembolso,copia=@copia,fechacopia=@fechacopia " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaOrdenFabricacionTerminado(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) " & _
                "= 0,@pagado bit = false,@Fecfinalizacion datetime = '1900-01-01',@estado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ordenfabricacion " & _
                "SET pagado=@pagado,fecfinalizacion=@Fecfinalizacion,estado=@estado WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoOrdenFabricacion2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0," & _
                "@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0," & _
                "@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 " & _
                "nvarchar(250) = '',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false," & _
                "@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto " & _
                "float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0," & _
                "@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0," & _
                "@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = ''," & _
                "@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18," & _
                "0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO ordenfabricacion2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad," & _
                "precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta," & _
                "cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje," & _
                "descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho," & _
                "lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho," & _
                "plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto," & _
                "lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura," & _
                "numerofactura) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea," & _
                "@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo," & _
                "@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso," & _
                "@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto," & _
                "@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto," & _
                "@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho," & _
                "@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido," & _
                "@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaOrdenFabricacionL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0," & _
                "@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0," & _
                "@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 " & _
                "nvarchar(250) = '',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false," & _
                "@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto " & _
                "float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0," & _
                "@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0," & _
                "@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = ''," & _
                "@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18," & _
                "0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ordenfabricacion2 SET " & _
                "idcliente=@Idcliente,idarticulo=@Idarticulo,descripcion=@Descripcion,cantidad=@Cantidad,precio=@Precio,dto=@Dto,dtolinea=@Dtolinea," & _
                "comision1=@Comision1,comision2=@Comision2,idpverde=@Idpverde,iva=@Iva,idalmacen=@Idalmacen,dtokilo=@Dtokilo,dtoeuros=@Dtoeuros," & _
                "comisioneuros1=@Comisioneuros1,comisioneuros2=@Comisioneuros2,canservida=@Canservida,lineacompleta=@Lineacompleta,cajas=@Cajas,largo=@Largo," & _
                "ancho=@Ancho,alto=@Alto,nserie=@Nserie,idtalla=@Idtalla,idcolor=@Idcolor,idmodelo=@Idmodelo,idacabado=@Idacabado,idplaca=@Idplaca," & _
                "suplemento=@Suplemento,tipo=@Tipo,cantidadb=@Cantidadb,idpartida=@Idpartida,idincidencia=@Idincidencia,peso=@Peso,idembalaje=@Idembalaje," & _
                "descripcion2=@Descripcion2,observaciones=@Observaciones,idarticulo2=@Idarticulo2,seriedoc=@Seriedoc,numerodoc=@Numerodoc," & _
                "idusuario=@Idusuario,fijo=@Fijo,marco=@Marco,lateralizquierdoalto=@lateralizquierdoalto,lateralizquierdoancho=@lateralizquierdoancho," & _
                "lateralderechoalto=@lateralderechoalto,lateralderechoancho=@lateralderechoancho,frontalalto=@frontalalto,frontalancho=@frontalancho," & _
                "tipomarco=@tipomarco,tipoplegable=@tipoplegable,plegablederechoalto=@plegablederechoalto,plegablederechoancho=@plegablederechoancho," & _
                "plegableizquierdoalto=@plegableizquierdoalto,plegableizquierdoancho=@plegableizquierdoancho,ruta=@ruta," & _
                "lateralfijoanguloalto=@lateralfijoanguloalto,lateralfijoanguloancho=@lateralfijoanguloancho,lateralfijofrontalalto=@lateralfijofrontalalto," & _
                "lateralfijofrontalancho=@lateralfijofrontalancho,serieticke=@serieticke,numeroticke=@numeroticke,serieoferta=@serieoferta," & _
                "numerooferta=@numerooferta,seriepedido=@seriepedido,numeropedido=@numeropedido,seriealbaran=@seriealbaran,numeroalbaran=@numeroalbaran " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliOrdenFabricacion(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int " & _
                "= 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM ordenfabricacion2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaOrdenFabricacion(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM ordenfabricacion2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro " & _
                "AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoOrdenFabricacionCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) " & _
                "= 0) WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM ordenfabricacion WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND " & _
                "serie=@Serie AND numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_NuevoOrdenTrabajo1(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO ordentrabajo(ejercicio," & _
                "idcentro,serie,numero,seriealbaran,numeroalbaran,seriefactura,numerofactura,idcliente,dto,dtopp,idfpago,fecha,entregado,observaciones," & _
                "facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo," & _
                "idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida," & _
                "idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2," & _
                "bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,irq1,irq2,irq3,irq4,irq5,irq6,irq7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto," & _
                "personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia," & _
                "fechacopia) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Seriealbaran,@Numeroalbaran,@Seriefactura,@Numerofactura,@Idcliente,@Dto,@Dtopp," & _
                "@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1," & _
                "@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@Pverde,@Reqfinanciero," & _
                "@Fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable," & _
                "@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2," & _
                "@iva3,@iva4,@iva5,@iva6,@iva7,@irq1,@irq2,@irq3,@irq4,@irq5,@irq6,@irq7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto," & _
                "@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso," & _
                "@copia,@fechacopia) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaOrdenTrabajoC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Seriealbaran char(4) = '',@Numeroalbaran numeric(18,0) = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = false,@Contabilizado bit = false,@Pagado bit = false,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0," & _
                "@Idagente2 int = 0,@Comision2 float = 0,@Idmoneda int = 0,@Kilos float = 0,@Completo bit = false,@Idzona int = 0,@Idrepartidor int = 0," & _
                "@Aceptado bit = false,@Portes money = 0,@Suplidos money = 0,@Pverde bit = false,@Reqfinanciero float = 0,@Fecsalida datetime = '1900-01-01'," & _
                "@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = '1900-01-01'," & _
                "@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = false,@liqcomision2 bit " & _
                "= false,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = 0,@bi5 money = " & _
                "0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money = 0,@iva7 money " & _
                "= 0,@irq1 money = 0,@irq2 money = 0,@irq3 money = 0,@irq4 money = 0,@irq5 money = 0,@irq6 money = 0,@irq7 money = 0,@irpf1 money = 0,@irpf2 " & _
                "money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = '',@personacontacto " & _
                "nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = 0,@fectope datetime = " & _
                "'1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde int = 0,@idreembolso " & _
                "int = 0,@copia bit = false,@fechacopia datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ordentrabajo SET " & _
                "seriealbaran=@Seriealbaran,numeroalbaran=@Numeroalbaran,seriefactura=@Seriefactura,numerofactura=@Numerofactura,idcliente=@Idcliente," & _
                "dto=@Dto,dtopp=@Dtopp,idfpago=@Idfpago,fecha=@Fecha,entregado=@Entregado,observaciones=@Observaciones,facturado=@Facturado," & _
                "contabilizado=@Contabilizado,pagado=@Pagado,naturaleza=@Naturaleza,idcuenta=@Idcuenta,idcuentaabono=@Idcuentaabono,iva=@Iva,bultos=@Bultos," & _
                "idagente1=@Idagente1,comision1=@Comision1,idagente2=@Idagente2,comision2=@Comision2,idmoneda=@Idmoneda,kilos=@Kilos,completo=@Completo," & _
                "idzona=@Idzona,idrepartidor=@Idrepartidor,aceptado=@Aceptado,portes=@Portes,suplidos=@Suplidos,pverde=@Pverde,reqfinanciero=@Reqfinanciero," & _
                "fecsalida=@Fecsalida,idtipoportes=@Idtipoportes,idtransporte=@Idtransporte,expedicion=@expedicion,tracking=@tracking," & _
                "fecprevistasalida=@fecprevistasalida,idcodigoespecia=@idcodigoespecia,fecprevisto=@fecprevisto,caja=@caja,feccontable=@feccontable," & _
                "idincidencias=@idincidencias,fecservicio=@fecservicio,fecvisita=@fecvisita,liqcomision1=@liqcomision1,liqcomision2=@liqcomision2," & _
                "idtecnico=@idtecnico,fecreparacion=@fecreparacion,bi1=@bi1,bi2=@bi2,bi3=@bi3,bi4=@bi4,bi5=@bi5,bi6=@bi6,bi7=@bi7,iva1=@iva1,iva2=@iva2," & _
                "iva3=@iva3,iva4=@iva4,iva5=@iva5,iva6=@iva6,iva7=@iva7,irq1=@irq1,irq2=@irq2,irq3=@irq3,irq4=@irq4,irq5=@irq5,irq6=@irq6,irq7=@irq7," & _
                "irpf1=@irpf1,irpf2=@irpf2,irpf3=@irpf3,irpf4=@irpf4,irpf5=@irpf5,irpf6=@irpf6,irpf7=@irpf7,asunto=@asunto,personacontacto=@personacontacto," & _
                "feccomienzo=@feccomienzo,fecfinalizacion=@fecfinalizacion,estado=@estado,fectope=@fectope,idusuario=@idusuario,idproveedor=@idproveedor," & _
                "idserviciocontratado=@idserviciocontratado,idportes=@idportes,idcde=@idcde,idreembolso=@idreembolso,copia=@copia,fechacopia=@fechacopia " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoOrdenTrabajo2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Idcliente " & _
                "numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = " & _
                "0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = false,@Cajas " & _
                "int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = 0," & _
                "@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = 0,@Peso " & _
                "float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = ''," & _
                "@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false,@lateralizquierdoalto float = 0," & _
                "@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = 0," & _
                "@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = 0," & _
                "@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = ''," & _
                "@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "ordentrabajo2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2," & _
                "idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla," & _
                "idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2," & _
                "seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto,lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto," & _
                "frontalancho,tipomarco,tipoplegable,plegablederechoalto,plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta," & _
                "lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto,lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta," & _
                "seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura,numerofactura) VALUES (@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli," & _
                "@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros," & _
                "@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor,@Idmodelo,@Idacabado," & _
                "@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones,@Idarticulo2,@Seriedoc," & _
                "@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto,@lateralderechoancho,@frontalalto," & _
                "@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto,@plegableizquierdoancho,@ruta," & _
                "@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke,@numeroticke,@serieoferta," & _
                "@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaOrdenTrabajoL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen " & _
                "int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit " & _
                "= false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0,@Idcolor int = 0," & _
                "@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0," & _
                "@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = '',@Observaciones nvarchar(1000) = '',@Idarticulo2 " & _
                "nvarchar(250) = '',@Seriedoc char(4) = '',@Numerodoc numeric(18,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false," & _
                "@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto " & _
                "float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0," & _
                "@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0," & _
                "@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = ''," & _
                "@numeroticke numeric(18,0) = 0,@serieoferta char(4) = '',@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18," & _
                "0) = 0,@seriealbaran char(4) = '',@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE ordentrabajo2 SET idcliente=@Idcliente,idarticulo=@Idarticulo,descripcion=@Descripcion," & _
                "cantidad=@Cantidad,precio=@Precio,dto=@Dto,dtolinea=@Dtolinea,comision1=@Comision1,comision2=@Comision2,idpverde=@Idpverde,iva=@Iva," & _
                "idalmacen=@Idalmacen,dtokilo=@Dtokilo,dtoeuros=@Dtoeuros,comisioneuros1=@Comisioneuros1,comisioneuros2=@Comisioneuros2," & _
                "canservida=@Canservida,lineacompleta=@Lineacompleta,cajas=@Cajas,largo=@Largo,ancho=@Ancho,alto=@Alto,nserie=@Nserie,idtalla=@Idtalla," & _
                "idcolor=@Idcolor,idmodelo=@Idmodelo,idacabado=@Idacabado,idplaca=@Idplaca,suplemento=@Suplemento,tipo=@Tipo,cantidadb=@Cantidadb," & _
                "idpartida=@Idpartida,idincidencia=@Idincidencia,peso=@Peso,idembalaje=@Idembalaje,descripcion2=@Descripcion2,observaciones=@Observaciones," & _
                "idarticulo2=@Idarticulo2,seriedoc=@Seriedoc,numerodoc=@Numerodoc,idusuario=@Idusuario,fijo=@Fijo,marco=@Marco," & _
                "lateralizquierdoalto=@lateralizquierdoalto,lateralizquierdoancho=@lateralizquierdoancho,lateralderechoalto=@lateralderechoalto," & _
                "lateralderechoancho=@lateralderechoancho,frontalalto=@frontalalto,frontalancho=@frontalancho,tipomarco=@tipomarco," & _
                "tipoplegable=@tipoplegable,plegablederechoalto=@plegablederechoalto,plegablederechoancho=@plegablederechoancho," & _
                "plegableizquierdoalto=@plegableizquierdoalto,plegableizquierdoancho=@plegableizquierdoancho,ruta=@ruta," & _
                "lateralfijoanguloalto=@lateralfijoanguloalto,lateralfijoanguloancho=@lateralfijoanguloancho,lateralfijofrontalalto=@lateralfijofrontalalto," & _
                "lateralfijofrontalancho=@lateralfijofrontalancho,serieticke=@serieticke,numeroticke=@numeroticke,serieoferta=@serieoferta," & _
                "numerooferta=@numerooferta,seriepedido=@seriepedido,numeropedido=@numeropedido,seriealbaran=@seriealbaran,numeroalbaran=@numeroalbaran," & _
                "seriefactura=@seriefactura,numerofactura=@numerofactura WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineasOrdenTrabajo(@cliente int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ordentrabajo2 SET idcliente=@cliente WHERE ejercicio=@ejercicio AND " & _
                "idcentro=@centro AND serie=@serie AND numero=@numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliOrdenTrabajo(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli int = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT MAX(nli) FROM ordentrabajo2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero),0)",
            "CREATE PROCEDURE  gestion_BorraLineaOrdenTrabajo(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Nli " & _
                "numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM ordentrabajo2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraOrdenTrabajoC(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON DELETE FROM ordentrabajo WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoOrdenTrabajoCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM ordentrabajo WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie " & _
                "AND numero=@Numero) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeOrdenTrabajoAlbaranadoFacturadoSN(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) " & _
                "= 0,@SerieAlbaran char(4) = '' OUTPUT,@NumeroAlbaran numeric(18,0) = 0 OUTPUT,@SerieFactura char(4) = '' OUTPUT,@NumeroFactura numeric(18," & _
                "0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @SerieAlbaran = seriealbaran,@NumeroAlbaran = numeroalbaran,@SerieFactura = " & _
                "seriefactura,@NumeroFactura = numerofactura FROM ordentrabajo WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND serie=@Serie AND " & _
                "numero=@Numero",
            "CREATE PROCEDURE  gestion_NuevoKit(@idcodigo nvarchar(250) = '',@codarticulo nvarchar(250) = '',@descripcion nvarchar(250) = '',@codbarras " & _
                "nvarchar(250) = '',@cantidad float = 0,@pcoste money = 0,@margen float = 0,@iva int = 0,@pvp money = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO kit(idcodigo,codarticulo,descripcion,codbarras,cantidad,pcoste,margen,iva,pvp) VALUES (@idcodigo,@codarticulo,@descripcion," & _
                "@codbarras,@cantidad,@pcoste,@margen,@iva,@pvp) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaKitL(@idcodigo nvarchar(250) = '',@codarticulo nvarchar(250) = '',@descripcion nvarchar(250) = ''," & _
                "@codbarras nvarchar(250) = '',@cantidad float = 0,@pcoste money = 0,@margen float = 0,@iva int = 0,@pvp money = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE kit SET descripcion=@descripcion,codbarras=@codbarras,cantidad=@cantidad,pcoste=@pcoste,margen=@margen,iva=@iva,pvp=@pvp " & _
                "WHERE idcodigo=@idcodigo AND codarticulo=@codarticulo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaKit(@idarticulo nvarchar(250) = '',@articulo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "DELETE FROM kit WHERE idcodigo=@idarticulo AND codarticulo=@articulo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoKitModelo(@modelo int = 0,@nli int = 0,@idarticulo nvarchar(250) = '',@descripcion nvarchar(250) = ''," & _
                "@codbarras nvarchar(250) = '',@cantidad float = 0,@pcoste money = 0,@margen float = 0,@iva int = 0,@pvp money = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO kitmodelo(modelo,nli,idarticulo,descripcion,codbarras,cantidad,pcoste,margen,iva,pvp) VALUES (@modelo,@nli," & _
                "@idarticulo,@descripcion,@codbarras,@cantidad,@pcoste,@margen,@iva,@pvp) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaKitModeloL(@modelo int = 0,@nli int = 0,@codarticulo nvarchar(250) = '',@descripcion nvarchar(250) = ''," & _
                "@codbarras nvarchar(250) = '',@cantidad float = 0,@pcoste money = 0,@margen float = 0,@iva int = 0,@pvp money = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE kitmodelo SET idarticulo=@codarticulo,descripcion=@descripcion,codbarras=@codbarras,cantidad=@cantidad,pcoste=@pcoste," & _
                "margen=@margen,iva=@iva,pvp=@pvp WHERE modelo=@modelo AND nli=@nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliKitModelo(@modelo int = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = ISNULL((SELECT " & _
                "MAX(nli) FROM kitmodelo WHERE modelo=@modelo),0)",
            "CREATE PROCEDURE  gestion_BorraLineaKitModelo(@modelo int = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM kitmodelo WHERE " & _
                "modelo=@modelo AND nli=@nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEscandalloModelo(@modelo int = 0,@nli int = 0,@cantidad float = 0,@grosor float = 0,@alto float = 0,@ancho " & _
                "float = 0,@placa int = 0,@color int = 0,@descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "escandallomodelo(modelo,nli,cantidad,grosor,alto,ancho,placa,color,descripcion) VALUES (@modelo,@nli,@cantidad,@grosor,@alto,@ancho,@placa," & _
                "@color,@descripcion) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEscandalloModeloL(@modelo int = 0,@nli int = 0,@cantidad float = 0,@grosor float = 0,@alto float = 0," & _
                "@ancho float = 0,@placa int = 0,@color int = 0,@descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE escandallomodelo " & _
                "SET cantidad=@cantidad,grosor=@grosor,alto=@alto,ancho=@ancho,placa=@placa,color=@color,descripcion=@descripcion WHERE modelo=@modelo AND " & _
                "nli=@nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliEscandalloModelo(@modelo int = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = " & _
                "ISNULL((SELECT MAX(nli) FROM escandallomodelo WHERE modelo=@modelo),0)",
            "CREATE PROCEDURE  gestion_BorraLineaEscandalloModelo(@modelo int = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM " & _
                "escandallomodelo WHERE modelo=@modelo AND nli=@nli RETURN @@ROWCOUNT"}
    End Function
End Class
