Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of purchase-invoice lines, bills to pay and their ledger accounts, as the
    ''' purchase-invoice control (FACTURACSTD) calls them through Zalrera.Datos, one statement each:
    ''' gestion_UltNliFacturaCompras: Line number of the last line of a purchase invoice, NULL when it has none (Existe.UltimaLineaFacturaCompras2).
    ''' gestion_NuevoFacturaCompras2: A new purchase-invoice line (Crea.NuevoFacturaVentasComprasL); @Idcliente is the supplier. Returns the rows inserted.
    ''' gestion_ActualizaFacturaComprasL: Overwrites every column of one purchase-invoice line, found by its key and @Nli (Modifica.ActualizaFacturaCompras2).
    ''' Returns the rows updated, 0 when the line is not there.
    ''' gestion_BorraLineaFacturaCompra: Deletes one purchase-invoice line (Borra.BorraLineaFacturaCompra). Returns the rows deleted.
    ''' gestion_ActualizaEfectoPagar: Overwrites a bill to pay, found by ejercicio/idcentro/serie/numero (Modifica.ActualizaEfectoPagar); @Impcobrado
    ''' goes to imppagado, @Gastosdedevolucion to gastosdevolucion and @Idfpago to fpago. Returns the rows updated.
    ''' gestion_LeeCtaContableBanco: The ledger account of a bank (Existe.LeeCtaContableBanco); @Nombre keeps its value when the bank is not there.
    ''' gestion_LeeCuentaContableProveedor: The ledger account of a supplier (Existe.LeeCuentaContableProveedor); @Cuenta keeps its value when the supplier
    ''' is not there. Returns the rows read.
    ''' </summary>
    Private Function ProcedimientosGestionFacturaCompras() As String()
        ' Each element is one CREATE PROCEDURE statement, and every parameter has a default, so a
        ' caller that leaves one out writes 0, '' or false into that column.
        ' gestion_ActualizaFacturaComprasL never sets ejercicio, idcentro, serie, numero or nli,
        ' so it cannot move a line to another invoice or renumber it. gestion_ActualizaEfectoPagar
        ' matches on only four key columns, so every bill sharing them gets the same values, nli
        ' included. Because SET NOCOUNT ON hides only the row-count messages, RETURN @@ROWCOUNT
        ' still returns the rows touched by the preceding statement, and
        ' gestion_LeeCtaContableBanco, which has no RETURN, always returns 0.
        Return New String() {
            "CREATE PROCEDURE  gestion_UltNliFacturaCompras(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(9,0) = 0,@Nli int = 0 " & _
                "OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = (SELECT MAX(nli) FROM factura2c WHERE ejercicio=@Ejercicio AND idcentro=@Centro AND " & _
                "serie=@Serie AND numero=@Numero)",
            "CREATE PROCEDURE  gestion_NuevoFacturaCompras2(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(9,0) = 0,@Idcliente " & _
                "numeric(10,0) = 0,@Nli numeric(9,0) = 0,@Idarticulo nvarchar(50) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio money = 0," & _
                "@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = false,@Cajas " & _
                "int = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie char(50) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = 0," & _
                "@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = 0,@Peso " & _
                "float = 0,@Idembalaje int = 0,@Descripcion2 char(250) = '',@Observaciones char(250) = '',@Idarticulo2 nvarchar(50) = '',@Seriedoc char(4) = " & _
                "'',@Numerodoc numeric(9,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false,@lateralizquierdoalto float = 0," & _
                "@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = 0," & _
                "@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = 0," & _
                "@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(9,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(9,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(9,0) = 0,@seriealbaran char(4) = ''," & _
                "@numeroalbaran numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO factura2c(ejercicio,idcentro,serie,numero,idcliente,nli," & _
                "idarticulo,descripcion,cantidad,precio,dto,dtolinea,comision1,comision2,idpverde,iva,idalmacen,dtokilo,dtoeuros,comisioneuros1," & _
                "comisioneuros2,canservida,lineacompleta,cajas,largo,ancho,alto,nserie,idtalla,idcolor,idmodelo,idacabado,idplaca,suplemento,tipo,cantidadb," & _
                "idpartida,idincidencia,peso,idembalaje,descripcion2,observaciones,idarticulo2,seriedoc,numerodoc,idusuario,fijo,marco,lateralizquierdoalto," & _
                "lateralizquierdoancho,lateralderechoalto,lateralderechoancho,frontalalto,frontalancho,tipomarco,tipoplegable,plegablederechoalto," & _
                "plegablederechoancho,plegableizquierdoalto,plegableizquierdoancho,ruta,lateralfijoanguloalto,lateralfijoanguloancho,lateralfijofrontalalto," & _
                "lateralfijofrontalancho,serieticke,numeroticke,serieoferta,numerooferta,seriepedido,numeropedido,seriealbaran,numeroalbaran) " & _
                "VALUES(@Ejercicio,@Idcentro,@Serie,@Numero,@Idcliente,@Nli,@Idarticulo,@Descripcion,@Cantidad,@Precio,@Dto,@Dtolinea,@Comision1,@Comision2," & _
                "@Idpverde,@Iva,@Idalmacen,@Dtokilo,@Dtoeuros,@Comisioneuros1,@Comisioneuros2,@Canservida,@Lineacompleta,@Cajas,@Largo,@Ancho,@Alto,@Nserie," & _
                "@Idtalla,@Idcolor,@Idmodelo,@Idacabado,@Idplaca,@Suplemento,@Tipo,@Cantidadb,@Idpartida,@Idincidencia,@Peso,@Idembalaje,@Descripcion2," & _
                "@Observaciones,@Idarticulo2,@Seriedoc,@Numerodoc,@Idusuario,@Fijo,@Marco,@lateralizquierdoalto,@lateralizquierdoancho,@lateralderechoalto," & _
                "@lateralderechoancho,@frontalalto,@frontalancho,@tipomarco,@tipoplegable,@plegablederechoalto,@plegablederechoancho,@plegableizquierdoalto," & _
                "@plegableizquierdoancho,@ruta,@lateralfijoanguloalto,@lateralfijoanguloancho,@lateralfijofrontalalto,@lateralfijofrontalancho,@serieticke," & _
                "@numeroticke,@serieoferta,@numerooferta,@seriepedido,@numeropedido,@seriealbaran,@numeroalbaran) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaFacturaComprasL(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(9,0) = 0," & _
                "@Idproveedor numeric(10,0) = 0,@Nli int = 0,@Idarticulo nvarchar(50) = '',@Descripcion nvarchar(250) = '',@Cantidad float = 0,@Precio float " & _
                "= 0,@Dto float = 0,@Dtolinea float = 0,@Comision1 float = 0,@Comision2 float = 0,@Idpverde int = 0,@Iva int = 0,@Idalmacen int = 0,@Dtokilo " & _
                "float = 0,@Dtoeuros money = 0,@Comisioneuros1 money = 0,@Comisioneuros2 money = 0,@Canservida float = 0,@Lineacompleta bit = false,@Cajas " & _
                "numeric(9,0) = 0,@Largo float = 0,@Ancho float = 0,@Alto float = 0,@Nserie char(50) = '',@Idtalla int = 0,@Idcolor int = 0,@Idmodelo int = " & _
                "0,@Idacabado int = 0,@Idplaca int = 0,@Suplemento float = 0,@Tipo int = 0,@Cantidadb float = 0,@Idpartida int = 0,@Idincidencia int = 0," & _
                "@Peso float = 0,@Idembalaje int = 0,@Descripcion2 char(250) = '',@Observaciones char(250) = '',@Idarticulo2 nvarchar(50) = '',@Seriedoc " & _
                "char(4) = '',@Numerodoc numeric(9,0) = 0,@Idusuario int = 0,@Fijo bit = false,@Marco bit = false,@lateralizquierdoalto float = 0," & _
                "@lateralizquierdoancho float = 0,@lateralderechoalto float = 0,@lateralderechoancho float = 0,@frontalalto float = 0,@frontalancho float = " & _
                "0,@tipomarco int = 0,@tipoplegable int = 0,@plegablederechoalto float = 0,@plegablederechoancho float = 0,@plegableizquierdoalto float = 0," & _
                "@plegableizquierdoancho float = 0,@ruta nvarchar(250) = '',@lateralfijoanguloalto float = 0,@lateralfijoanguloancho float = 0," & _
                "@lateralfijofrontalalto float = 0,@lateralfijofrontalancho float = 0,@serieticke char(4) = '',@numeroticke numeric(9,0) = 0,@serieoferta " & _
                "char(4) = '',@numerooferta numeric(9,0) = 0,@seriepedido char(4) = '',@numeropedido numeric(9,0) = 0,@seriealbaran char(4) = ''," & _
                "@numeroalbaran numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE factura2c SET idproveedor=@Idproveedor,idarticulo=@Idarticulo," & _
                "descripcion=@Descripcion,cantidad=@Cantidad,precio=@Precio,dto=@Dto,dtolinea=@Dtolinea,comision1=@Comision1,comision2=@Comision2," & _
                "idpverde=@Idpverde,iva=@Iva,idalmacen=@Idalmacen,dtokilo=@Dtokilo,dtoeuros=@Dtoeuros,comisioneuros1=@Comisioneuros1," & _
                "comisioneuros2=@Comisioneuros2,canservida=@Canservida,lineacompleta=@Lineacompleta,cajas=@Cajas,largo=@Largo,ancho=@Ancho,alto=@Alto," & _
                "nserie=@Nserie,idtalla=@Idtalla,idcolor=@Idcolor,idmodelo=@Idmodelo,idacabado=@Idacabado,idplaca=@Idplaca,suplemento=@Suplemento,tipo=@Tipo," & _
                "cantidadb=@Cantidadb,idpartida=@Idpartida,idincidencia=@Idincidencia,peso=@Peso,idembalaje=@Idembalaje,descripcion2=@Descripcion2," & _
                "observaciones=@Observaciones,idarticulo2=@Idarticulo2,seriedoc=@Seriedoc,numerodoc=@Numerodoc,idusuario=@Idusuario,fijo=@Fijo,marco=@Marco," & _
                "lateralizquierdoalto=@lateralizquierdoalto,lateralizquierdoancho=@lateralizquierdoancho,lateralderechoalto=@lateralderechoalto," & _
                "lateralderechoancho=@lateralderechoancho,frontalalto=@frontalalto,frontalancho=@frontalancho,tipomarco=@tipomarco," & _
                "tipoplegable=@tipoplegable,plegablederechoalto=@plegablederechoalto,plegablederechoancho=@plegablederechoancho," & _
                "plegableizquierdoalto=@plegableizquierdoalto,plegableizquierdoancho=@plegableizquierdoancho,ruta=@ruta," & _
                "lateralfijoanguloalto=@lateralfijoanguloalto,lateralfijoanguloancho=@lateralfijoanguloancho,lateralfijofrontalalto=@lateralfijofrontalalto," & _
                "lateralfijofrontalancho=@lateralfijofrontalancho,serieticke=@serieticke,numeroticke=@numeroticke,serieoferta=@serieoferta," & _
                "numerooferta=@numerooferta,seriepedido=@seriepedido,numeropedido=@numeropedido,seriealbaran=@seriealbaran,numeroalbaran=@numeroalbaran " & _
                "WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaFacturaCompra(@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero numeric(9,0) = 0,@Nli " & _
                "numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM factura2c WHERE ejercicio=@Ejercicio AND idcentro=@Idcentro AND " & _
                "serie=@Serie AND numero=@Numero AND nli=@Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEfectoPagar(@Ejercicio int = 0,@Serie char(4) = '',@Numero int = 0,@Idcentro int = 0,@Idproveedor " & _
                "numeric(10,0) = 0,@Idbanco int = 0,@Importe money = 0,@Gastos money = 0,@Impcobrado money = 0,@Gastosdedevolucion money = 0,@Naviso int = 0," & _
                "@Femision datetime = '',@Fvto datetime = '',@Fnuevovto datetime = '',@Nuevoimporte money = 0,@Tipo int = 0,@Concepto char(250) = ''," & _
                "@Cobrado bit = false,@Contabilizado bit = false,@Devuelto bit = false,@Idfpago int = 0,@Remesa int = 0,@Numerocheque char(250) = '',@Cta " & _
                "char(250) = '',@Nli int = 0,@Ejerciciodoc int = 0,@Centrodoc int = 0,@Seriedoc char(4) = '',@Numerodoc int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE efectospagar SET idproveedor=@Idproveedor,idbanco=@Idbanco,importe=@Importe,gastos=@Gastos,imppagado=@Impcobrado," & _
                "gastosdevolucion=@Gastosdedevolucion,naviso=@Naviso,femision=@Femision,fvto=@Fvto,fnuevovto=@Fnuevovto,nuevoimporte=@Nuevoimporte," & _
                "tipo=@Tipo,concepto=@Concepto,cobrado=@Cobrado,contabilizado=@Contabilizado,devuelto=@Devuelto,fpago=@Idfpago,remesa=@Remesa," & _
                "numerocheque=@Numerocheque,cta=@Cta,nli=@Nli,ejerciciodoc=@Ejerciciodoc,centrodoc=@Centrodoc,seriedoc=@Seriedoc,numerodoc=@Numerodoc WHERE " & _
                "ejercicio=@Ejercicio AND idcentro=@Idcentro AND serie=@Serie AND numero=@Numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeCtaContableBanco(@Codigo int = 0,@Nombre nvarchar(255) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT " & _
                "@Nombre = ctacontable FROM bancos WHERE idbanco=@Codigo",
            "CREATE PROCEDURE  gestion_LeeCuentaContableProveedor(@codigo numeric(10,0) = 0,@Cuenta char(13) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON SELECT @Cuenta = cuentacontable FROM proveedores WHERE idproveedor=@codigo RETURN @@ROWCOUNT"
        }
    End Function
End Class
