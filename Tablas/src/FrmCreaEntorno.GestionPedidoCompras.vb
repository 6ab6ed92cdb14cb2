Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of purchase-order lines and of the article prices that the purchase-order control (PedidoCTPV)
    ''' calls, directly and through Zalrera.Datos, one statement each:
    ''' gestion_UltNliPedidoCompras: Line number of the last line of a purchase order,
    ''' 0 when it has none, as the caller's CShort needs (Existe.UltimaLineaPedidoCompras2).
    ''' gestion_NuevoPedidoCompras2: A new purchase-order line, one parameter a column,
    ''' so that both callers (Crea.NuevoPedidoComprasL, @Idcliente the supplier; Crea.NuevoPedidoProveedor2,
    ''' @Idproveedor) find theirs. Returns the rows inserted.
    ''' gestion_ActualizaPedidoComprasL: Overwrites the columns of one purchase-order line,
    ''' found by its key and @Nli (Modifica.ActualizaPedidoCompras2). Returns the rows updated,
    ''' 0 when the line is not there.
    ''' gestion_BorraLineaPedidoCompras: Deletes one purchase-order line (Borra.BorraLineaPedidoCompras). Returns the
    ''' rows deleted.
    ''' gestion_ActualizaPVPRArticulo: The sale price and its margin of an article (the purchase-order control's
    ''' ActualizaPVPRArticulo). Returns the rows updated.
    ''' gestion_ActualizaPCosteArticulo: The cost price of an article (the purchase-order control's
    ''' ActualizaPCosteArticulo). Returns the rows updated.
    ''' </summary>
    Private Function ProcedimientosGestionPedidoCompras() As String()
        ' Each of the six strings is a complete CREATE PROCEDURE statement, so each one has to be
        ' run as its own batch. Every parameter has a default, so a caller may leave any of them
        ' out and the column gets 0, '' or false. A line is found by the key ejercicio, idcentro,
        ' serie, numero and nli. gestion_UltNliPedidoCompras names its centre @Centro rather than
        ' @Idcentro. Because it takes MAX(nli), an order whose lines are 1, 2 and 5 gives 5, not
        ' 3. gestion_ActualizaPedidoComprasL sets no value for idproveedor, eurosagen1 and the
        ' columns after it, so those keep the values they were inserted with.
        Return New String() {
            "CREATE PROCEDURE  gestion_UltNliPedidoCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = (SELECT ISNULL(MAX(nli),0) FROM pedidocompras2 WHERE ejercicio=@Ejercicio AND " & _
                "idcentro=@Centro AND serie=@Serie AND numero=@Numero)",
            "CREATE PROCEDURE  gestion_NuevoPedidoCompras2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0," & _
                "@Idalmacen int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0," & _
                "@Lineacompleta bit = false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0," & _
                "@Idcolor int = 0,@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0," & _
                "@Idpartida int = 0,@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = ''," & _
                "@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = '',@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@Idusuario int = 0," & _
                "@Fijo bit = false,@Marco bit = false,@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0," & _
                "@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0," & _
                "@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0," & _
                "@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0," & _
                "@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta char(4) = ''," & _
                "@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = ''," & _
                "@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18,0) = 0,@Idproveedor numeric(18,0) = 0," & _
                "@Eurosagen1 money = 0,@Eurosagen2 money = 0,@Cantidadservida float = 0,@Caja int = 0,@numeroserie nvarchar(250) = '',@Idserigrafia int = 0," & _
                "@Idacrilico int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO pedidocompras2(ejercicio,idcentro,serie,numero,idcliente,nli,idarticulo," & _
                "descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1,comisioneuros2," & _
                "canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb,idpartida," & _
                "idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto," & _
                "lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto," & _
                "plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto," & _
                "lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran,seriefactura," & _
                "numerofactura,idproveedor,eurosagen1,eurosagen2,cantidadservida,caja,numeroserie,idserigrafia,idacrilico) VALUES (@Ejercicio,@Idcentro," & _
                "@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2,@Idpverde,@Iva,@Idalmacen," & _
                "@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie,@Idtalla,@Idcolor," & _
                "@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2,@Observaciones," & _
                "@Idarticulo2,@seriedoc,@numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto," & _
                "@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto," & _
                "@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke," & _
                "@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran,@seriefactura,@numerofactura,@Idproveedor," & _
                "@Eurosagen1,@Eurosagen2,@Cantidadservida,@Caja,@numeroserie,@Idserigrafia,@Idacrilico) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPedidoComprasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Idcliente numeric(18,0) = 0,@Nli numeric(18,0) = 0,@Idarticulo nvarchar(250) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0," & _
                "@Precio money = 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0," & _
                "@Idalmacen int = 0,@Dtokilo float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0," & _
                "@Lineacompleta bit = false,@Cajas int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie nvarchar(250) = '',@Idtalla int = 0," & _
                "@Idcolor int = 0,@Idmodelo int = 0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0," & _
                "@Idpartida int = 0,@Idincidencia int = 0,@Peso float = 0,@Idembalaje int = 0,@Descripcion2 nvarchar(1000) = ''," & _
                "@Observaciones nvarchar(1000) = '',@Idarticulo2 nvarchar(250) = '',@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@Idusuario int = 0," & _
                "@Fijo bit = false,@Marco bit = false,@lateralizquierdoalto float = 0,@lateralizquierdoancho float = 0,@lateralderechoalto float = 0," & _
                "@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = 0,@tipomarco int = 0,@tipoplegable int = 0," & _
                "@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = 0,@plegableizquierdoancho float = 0," & _
                "@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = 0,@lateralfijofrontalalto float = 0," & _
                "@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(18,0) = 0,@serieoferta char(4) = ''," & _
                "@numerooferta numeric(18,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(18,0) = 0,@seriealbaran char(4) = ''," & _
                "@numeroalbaran numeric(18,0) = 0,@seriefactura char(4) = '',@numerofactura numeric(18," & _
                "0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pedidocompras2 SET idcliente=@Idcliente,idarticulo=@Idarticulo,descripcion=@Descripcion," & _
                "cantidad=@Cantidad,precio=@Precio,dto=@Dto,dtolinea=@Dtolinea,comision1=@Comision1,comision2=@Comision2,idpverde=@Idpverde,iva=@Iva," & _
                "idalmacen=@Idalmacen,dtokilo=@Dtokilo,dtoeuros=@Dtoeuros,comisioneuros1=@Comisioneuros1,comisioneuros2=@Comisioneuros2," & _
                "canservida=@Canservida,lineacompleta=@Lineacompleta,cajas=@Cajas,largo=@Largo,ancho=@Ancho,alto=@Alto,nserie=@Nserie,idtalla=@Idtalla," & _
                "idcolor=@Idcolor,idmodelo=@Idmodelo,idacabado=@Idacabado,idplaca=@Idplaca,suplemento=@Suplemento,tipo=@Tipo,cantidadb=@Cantidadb," & _
                "idpartida=@Idpartida,idincidencia=@Idincidencia,peso=@Peso,idembalaje=@Idembalaje,descripcion2=@Descripcion2,observaciones=@Observaciones," & _
                "idarticulo2=@Idarticulo2,seriedoc=@seriedoc,numerodoc=@numerodoc,idusuario=@Idusuario,fijo=@Fijo,marco=@Marco," & _
                "lateralizquierdoalto=@lateralizquierdoalto,lateralizquierdoancho=@lateralizquierdoancho,lateralderechoalto=@lateralderechoalto," & _
                "lateralderechoancho=@lateralderechoancho,frontalalto=@frontalalto,frontalancho=@frontalancho,tipomarco=@tipomarco," & _
                "tipoplegable=@tipoplegable,plegablederechoalto=@plegablederechoalto,plegablederechoancho=@plegablederechoancho," & _
                "plegableizquierdoalto=@plegableizquierdoalto,plegableizquierdoancho=@plegableizquierdoancho,ruta=@ruta," & _
                "lateralfijoanguloalto=@lateralfijoanguloalto,lateralfijoanguloancho=@lateralfijoanguloancho,lateralfijofrontalalto=@lateralfijofrontalalto," & _
                "lateralfijofrontalancho=@lateralfijofrontalancho,serieticke=@serieticke,numeroticke=@numeroticke,serieoferta=@serieoferta," & _
                "numerooferta=@numerooferta,seriepedido=@seriepedido,numeropedido=@numeropedido,seriealbaran=@seriealbaran,numeroalbaran=@numeroalbaran," & _
                "seriefactura=@seriefactura,numerofactura=@numerofactura WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND " & _
                "numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaPedidoCompras(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0," & _
                "@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM pedidocompras2 WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPVPRArticulo(@idcodigo nvarchar(50) = '',@pvptpv money = 0," & _
                "@margencomercialtpv float = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE articulo SET pvptpv=@pvptpv," & _
                "margencomercialtpv=@margencomercialtpv WHERE idcodigo=@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPCosteArticulo(@idcodigo nvarchar(50) = ''," & _
                "@coste money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE articulo SET coste=@coste WHERE idcodigo=@idcodigo RETURN @@ROWCOUNT"}
    End Function
End Class
