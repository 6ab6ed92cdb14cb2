Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the data layer's master data (Zalrera.Datos): articles and their lookups (brands, models, colours,
    ''' finishes, sections, departments ...), customers, suppliers, agents, document counters, labels, notes and incidents,
    ''' the other lookup tables (banks, payment methods, zones, routes, postcodes, destinations, countries, centres, transport
    ''' agencies, discount types, printers, workers), fiscal years, hotel rooms, photocopier meters and vehicles. Each takes
    ''' the parameters its Crea / Modifica / Borra / Existe method sends, each with a default.
    ''' Nuevo*: inserts the row; returns the new identity where the table has one, else the rows inserted (the caller gives
    ''' the key: articulo, clientes, proveedores, agente, ejercicio, habitacion ...). Actualiza* / Borra*: update or delete by
    ''' the key and return the rows touched. Lee* / Nombre*: set the output from the row, 0 or '' when it is not there;
    ''' LeePrimer* / LeeUltimo* / UltNli*: the lowest / highest code or line, 0 or '' when there is none. Existe* and
    ''' LeeCodigoArticulo / LeeCodigoProveedor / LeeDestino / LeeEjercicio: the number of rows with that key.
    ''' A document named by type (@Tipo, @TipoDocumento): 1 presupuestoventas, 2 pedidoventas, 3 albaranventas, 4 factura,
    ''' 5 facturar, 6 tickets, 7 pedidocompras, 8 albarancompras, 9 facturac. LeeTipoDocumento reads the counter's oficial
    ''' flag of the series, LeeNombreTipoDocumento the description of a counter of that type. LeeDocumentoIncidenciaCliente:
    ''' the incidence of a delivery note; LeeDocumentoGestionAgente: the agent of a sales-agent document. A customer's or
    ''' supplier's agent and commission (LeeAgente1*, LeeComisionAgente*) are those of its own row. The till's workers sign in
    ''' by the agent's password (LeeTrabajador), and LeeImagenTrabajador / LeeGrupoTrabajador read that agent's image and type.
    ''' ges_LeeBultosArticulo / ges_LeeKilosArticulo are called on the gestion database: units a box and weight of an article.
    ''' gestion_NuevoContador and gestion_LeeEjercicio are the gestion counterparts of conta_NuevoContador / conta_LeeEjercicio.
    ''' </summary>
    Private Function ProcedimientosGestionDatosMaestros() As String()
        ' Each element is one complete CREATE PROCEDURE text, so one statement can be added or
        ' edited without touching the others. Lookups wrap a scalar subquery in ISNULL, which
        ' raises an error if the key matches more than one row. Where duplicates can occur the
        ' code takes MIN or MAX instead: LeeCodigoMarca returns the lowest code when two brands
        ' share one name. LeePrecioArticulo maps @Tarifa 1 to 4 onto pvp1 to pvp4, and any other
        ' value, say 0 or 7, onto pvptpv. LeePaxHabitacion casts its int code to nvarchar to match
        ' idhabitacion.
        Return New String() {
            "CREATE PROCEDURE  gestion_ActualizaArticulo(@idcodigo nvarchar(50) = '',@descripcion nvarchar(250) = '',@detalle nvarchar(1000) = '',@codbarras " & _
                "nvarchar(250) = '',@codbarrasprov nvarchar(250) = '',@ctaventas nvarchar(250) = '',@ctacompras nvarchar(250) = '',@idfamilia int = 0,@idmarca int = 0," & _
                "@idmodelo int = 0,@idcolor int = 0,@idacabado int = 0,@tiposervicio int = 0,@idmateria int = 0,@falta datetime = '1900-01-01',@fbaja datetime = " & _
                "'1900-01-01',@fedicion datetime = '1900-01-01',@ivasn bit = false,@localizacion nvarchar(250) = '',@unimedida int = 0,@peso float = 0,@pesocaja float " & _
                "= 0,@unicaja float = 0,@aranceles money = 0,@fcaducidad datetime = '1900-01-01',@volumen float = 0,@alto float = 0,@ancho float = 0,@largo float = 0," & _
                "@tara float = 0,@stockini float = 0,@stockmini float = 0,@stockmax float = 0,@pendienterecibir float = 0,@pendienteservir float = 0,@iva int = 0," & _
                "@servicio bit = false,@usointerno bit = false,@compuesto bit = false,@deteriorado bit = false,@robado bit = false,@perdido bit = false,@obsoleto bit " & _
                "= false,@inventaria bit = false,@novedad bit = false,@controlexistencias bit = false,@listar bit = false,@web bit = false,@formaventa int = 0," & _
                "@precauciones int = 0,@descripcionoferta nvarchar(250) = '',@TipoEnvase int = 0,@refprov nvarchar(250) = '',@idautor int = 0,@ideditorial int = 0," & _
                "@idcoleccion int = 0,@unidadvolumen int = 0,@observaciones nvarchar(1000) = '',@pvp1 money = 0,@pvp2 money = 0,@pvp3 money = 0,@pvp4 money = 0," & _
                "@pvptpv money = 0,@dto1 float = 0,@dto2 float = 0,@dto3 float = 0,@dto4 float = 0,@dtotpv float = 0,@ean int = 0,@idproveedor numeric(18,0) = 0," & _
                "@cantultima float = 0,@existencias float = 0,@activarpeyme bit = false,@lote nvarchar(250) = '',@unidadlote float = 0,@controlnserie bit = false," & _
                "@controllote bit = false,@diaslote int = 0,@garantia int = 0,@fenvase datetime = '1900-01-01',@preciotalla bit = false,@preciocolor bit = false," & _
                "@soloweb bit = false,@www nvarchar(250) = '',@ofertasn bit = false,@pvpoferta money = 0,@finioferta datetime = '1900-01-01',@ffinoferta datetime = " & _
                "'1900-01-01',@iddepartamentoweb int = 0,@idseccion int = 0,@consultar bit = false,@factumes int = 0,@desdemes int = 0,@tasapverde float = 0," & _
                "@margencomercial1 float = 0,@portes money = 0,@imagen nvarchar(250) = '',@webconsulta nvarchar(250) = '',@articulokit bit = false,@fultcompra " & _
                "datetime = '1900-01-01',@ultcantcompra float = 0,@ultpreciocompra money = 0,@fultfactura datetime = '1900-01-01',@coste money = 0,@iddisponibilidad " & _
                "int = 0,@feclprevistallegada datetime = '1900-01-01',@idusuario int = 0,@ultpreciocoste money = 0,@margencomercial2 float = 0,@margencomercial3 float " & _
                "= 0,@margencomercial4 float = 0,@margencomercialtpv float = 0,@margencomercialoferta float = 0,@isbn nvarchar(250) = '',@idplaca int = 0," & _
                "@unidadesplaca int = 0,@dtoexposicion bit = false,@impdtoexposicion money = 0,@unidadmedidasale int = 0,@idacrilico int = 0,@idserigrafia int = 0," & _
                "@unidadentra float = 0,@unidadsale float = 0,@equivalenciaentra nvarchar(250) = '',@equivalenciasale nvarchar(250) = '',@bloquede nvarchar(250) = ''," & _
                "@preciosalida money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE articulo SET descripcion=@descripcion,detalle=@detalle,codbarras=@codbarras," & _
                "codbarrasprov=@codbarrasprov,ctaventas=@ctaventas,ctacompras=@ctacompras,idfamilia=@idfamilia,idmarca=@idmarca,idmodelo=@idmodelo,idcolor=@idcolor," & _
                "idacabado=@idacabado,tiposervicio=@tiposervicio,idmateria=@idmateria,falta=@falta,fbaja=@fbaja,fedicion=@fedicion,ivasn=@ivasn," & _
                "localizacion=@localizacion,unimedida=@unimedida,peso=@peso,pesocaja=@pesocaja,unicaja=@unicaja,aranceles=@aranceles,fcaducidad=@fcaducidad," & _
                "volumen=@volumen,alto=@alto,ancho=@ancho,largo=@largo,tara=@tara,stockini=@stockini,stockmini=@stockmini,stockmax=@stockmax," & _
                "pendienterecibir=@pendienterecibir,pendienteservir=@pendienteservir,iva=@iva,servicio=@servicio,usointerno=@usointerno,compuesto=@compuesto," & _
                "deteriorado=@deteriorado,robado=@robado,perdido=@perdido,obsoleto=@obsoleto,inventaria=@inventaria,novedad=@novedad," & _
                "controlexistencias=@controlexistencias,listar=@listar,web=@web,formaventa=@formaventa,precauciones=@precauciones,descripcionoferta=@descripcionoferta," & _
                "tipoenvase=@TipoEnvase,refprov=@refprov,idautor=@idautor,ideditorial=@ideditorial,idcoleccion=@idcoleccion,unidadvolumen=@unidadvolumen," & _
                "observaciones=@observaciones,pvp1=@pvp1,pvp2=@pvp2,pvp3=@pvp3,pvp4=@pvp4,pvptpv=@pvptpv,dto1=@dto1,dto2=@dto2,dto3=@dto3,dto4=@dto4,dtotpv=@dtotpv," & _
                "ean=@ean,idproveedor=@idproveedor,cantultima=@cantultima,existencias=@existencias,activarpeyme=@activarpeyme,lote=@lote,unidadlote=@unidadlote," & _
                "controlnserie=@controlnserie,controllote=@controllote,diaslote=@diaslote,garantia=@garantia,fenvase=@fenvase,preciotalla=@preciotalla," & _
                "preciocolor=@preciocolor,soloweb=@soloweb,www=@www,ofertasn=@ofertasn,pvpoferta=@pvpoferta,finioferta=@finioferta,ffinoferta=@ffinoferta," & _
                "iddepartamentoweb=@iddepartamentoweb,idseccion=@idseccion,consultar=@consultar,factumes=@factumes,desdemes=@desdemes,tasapverde=@tasapverde," & _
                "margencomercial1=@margencomercial1,portes=@portes,imagen=@imagen,webconsulta=@webconsulta,articulokit=@articulokit,fultcompra=@fultcompra," & _
                "ultcantcompra=@ultcantcompra,ultpreciocompra=@ultpreciocompra,fultfactura=@fultfactura,coste=@coste,iddisponibilidad=@iddisponibilidad," & _
                "feclprevistallegada=@feclprevistallegada,idusuario=@idusuario,ultpreciocoste=@ultpreciocoste,margencomercial2=@margencomercial2," & _
                "margencomercial3=@margencomercial3,margencomercial4=@margencomercial4,margencomercialtpv=@margencomercialtpv," & _
                "margencomercialoferta=@margencomercialoferta,isbn=@isbn,idplaca=@idplaca,unidadesplaca=@unidadesplaca,dtoexposicion=@dtoexposicion," & _
                "importedescuentoexposicion=@impdtoexposicion,unidadmedidasale=@unidadmedidasale,idacrilico=@idacrilico,idserigrafia=@idserigrafia," & _
                "unidadentra=@unidadentra,unidadsale=@unidadsale,equivalenciaentra=@equivalenciaentra,equivalenciasale=@equivalenciasale,bloquede=@bloquede," & _
                "preciosalida=@preciosalida WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEANArticulo(@idcodigo nvarchar(50) = '',@codbarras nvarchar(250) = '',@codbarrasprov nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE articulo SET codbarras=@codbarras,codbarrasprov=@codbarrasprov WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraArticulo(@Codigo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM articulo WHERE idcodigo = @Codigo " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeAcabado(@Codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM acabado WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeColor(@Codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM color WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeDepartamento(@Departamento int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM departamento WHERE idcodigo = @Departamento), '')",
            "CREATE PROCEDURE  gestion_LeeMarca(@Marca int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM marca WHERE idcodigo = @Marca), '')",
            "CREATE PROCEDURE  gestion_LeeModelo(@Modelo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM modelo WHERE idcodigo = @Modelo), '')",
            "CREATE PROCEDURE  gestion_LeePlaca(@Placa int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM placa WHERE idcodigo = @Placa), '')",
            "CREATE PROCEDURE  gestion_LeeSeccion(@Seccion int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM seccion WHERE idcodigo = @Seccion), '')",
            "CREATE PROCEDURE  gestion_LeeSerigrafia(@Codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM serigrafia WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeArticulo(@Codigo nvarchar(250) = '',@Descripcion nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Descripcion = ISNULL((SELECT descripcion FROM articulo WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeCodigoArticulo(@Codigo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM articulo WHERE " & _
                "idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeCodigoMarca(@Nombre nvarchar(250) = '',@Codigo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = " & _
                "ISNULL((SELECT MIN(idcodigo) FROM marca WHERE descripcion = @Nombre), 0)",
            "CREATE PROCEDURE  gestion_LeeCodigoSeccion(@Nombre nvarchar(250) = '',@Codigo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = " & _
                "ISNULL((SELECT MIN(idcodigo) FROM seccion WHERE descripcion = @Nombre), 0)",
            "CREATE PROCEDURE  gestion_LeeCuentaContableComprasArticulo(@codigo nvarchar(250) = '',@Cuenta nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Cuenta = ISNULL((SELECT ctacompras FROM articulo WHERE idcodigo = @codigo), '')",
            "CREATE PROCEDURE  gestion_LeeCuentaContableVentasArticulo(@codigo nvarchar(250) = '',@Cuenta nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Cuenta = ISNULL((SELECT ctaventas FROM articulo WHERE idcodigo = @codigo), '')",
            "CREATE PROCEDURE  gestion_LeeMarcaArticulo(@Codigo nvarchar(250) = '',@Marca int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Marca = " & _
                "ISNULL((SELECT idmarca FROM articulo WHERE idcodigo = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeModeloArticulo(@Codigo nvarchar(250) = '',@Modelo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Modelo = " & _
                "ISNULL((SELECT idmodelo FROM articulo WHERE idcodigo = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeePrecioArticulo(@Codigo nvarchar(250) = '',@Tarifa int = 0,@Modo int = 0,@Precio money = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON IF @Tarifa = 1 SET @Precio = ISNULL((SELECT pvp1 FROM articulo WHERE idcodigo = @Codigo), 0) ELSE IF @Tarifa = 2 SET @Precio = " & _
                "ISNULL((SELECT pvp2 FROM articulo WHERE idcodigo = @Codigo), 0) ELSE IF @Tarifa = 3 SET @Precio = ISNULL((SELECT pvp3 FROM articulo WHERE idcodigo = " & _
                "@Codigo), 0) ELSE IF @Tarifa = 4 SET @Precio = ISNULL((SELECT pvp4 FROM articulo WHERE idcodigo = @Codigo), 0) ELSE SET @Precio = ISNULL((SELECT " & _
                "pvptpv FROM articulo WHERE idcodigo = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeePrimerArticulo(@Codigo nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = ISNULL((SELECT " & _
                "MIN(idcodigo) FROM articulo), '')",
            "CREATE PROCEDURE  gestion_LeeUltimoArticulo(@Ultimo nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT " & _
                "MAX(idcodigo) FROM articulo), '')",
            "CREATE PROCEDURE  gestion_NuevaDepartamento(@Descripcion nvarchar(250) = '',@Visible bit = false,@visibletpv bit = false,@imagen nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO departamento (descripcion,visible,visibletpv,imagen) VALUES (@Descripcion,@Visible,@visibletpv,@imagen) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaMarca(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO marca " & _
                "(descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaPlaca(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO placa " & _
                "(descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaSeccion(@Descripcion nvarchar(250) = '',@Visible bit = false,@visibletpv bit = false,@imagen nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO seccion (descripcion,visible,visibletpv,imagen) VALUES (@Descripcion,@Visible,@visibletpv,@imagen) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaSerigrafia(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "serigrafia (descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoAcabado(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO acabado " & _
                "(descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoColor(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO color " & _
                "(descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoDisponibilidad(@Descripcion nvarchar(250) = '',@ColorR int = 0,@ColorV int = 0,@ColorA int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO disponibilidad (descripcion,colorr,colorv,colora) VALUES (@Descripcion,@ColorR,@ColorV,@ColorA) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoGrosor(@Descripcion nvarchar(250) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO grosor " & _
                "(descripcion,visible) VALUES (@Descripcion,@Visible) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoModelo(@Descripcion nvarchar(250) = '',@Visible bit = false,@Imagen nvarchar(250) = '',@Imagen2 nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO modelo (descripcion,visible,imagen,imagen2) VALUES (@Descripcion,@Visible,@Imagen,@Imagen2) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoServicio(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO servicio (descripcion) VALUES " & _
                "(@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoArticulo(@idcodigo nvarchar(50) = '',@descripcion nvarchar(250) = '',@detalle nvarchar(1000) = '',@codbarras " & _
                "nvarchar(250) = '',@codbarrasprov nvarchar(250) = '',@ctaventas nvarchar(250) = '',@ctacompras nvarchar(250) = '',@idfamilia int = 0,@idmarca int = 0," & _
                "@idmodelo int = 0,@idcolor int = 0,@idacabado int = 0,@tiposervicio int = 0,@idmateria int = 0,@falta datetime = '1900-01-01',@fbaja datetime = " & _
                "'1900-01-01',@fedicion datetime = '1900-01-01',@ivasn bit = false,@localizacion nvarchar(250) = '',@unimedida int = 0,@peso float = 0,@pesocaja float " & _
                "= 0,@unicaja float = 0,@aranceles money = 0,@fcaducidad datetime = '1900-01-01',@volumen float = 0,@alto float = 0,@ancho float = 0,@largo float = 0," & _
                "@tara float = 0,@stockini float = 0,@stockmini float = 0,@stockmax float = 0,@pendienterecibir float = 0,@pendienteservir float = 0,@iva int = 0," & _
                "@servicio bit = false,@usointerno bit = false,@compuesto bit = false,@deteriorado bit = false,@robado bit = false,@perdido bit = false,@obsoleto bit " & _
                "= false,@inventaria bit = false,@novedad bit = false,@controlexistencias bit = false,@listar bit = false,@web bit = false,@formaventa int = 0," & _
                "@precauciones int = 0,@descripcionoferta nvarchar(250) = '',@TipoEnvase int = 0,@refprov nvarchar(250) = '',@idautor int = 0,@ideditorial int = 0," & _
                "@idcoleccion int = 0,@unidadvolumen int = 0,@observaciones nvarchar(1000) = '',@pvp1 money = 0,@pvp2 money = 0,@pvp3 money = 0,@pvp4 money = 0," & _
                "@pvptpv money = 0,@dto1 float = 0,@dto2 float = 0,@dto3 float = 0,@dto4 float = 0,@dtotpv float = 0,@ean int = 0,@idproveedor numeric(18,0) = 0," & _
                "@cantultima float = 0,@existencias float = 0,@activarpeyme bit = false,@lote nvarchar(250) = '',@unidadlote float = 0,@controlnserie bit = false," & _
                "@controllote bit = false,@diaslote int = 0,@garantia int = 0,@fenvase datetime = '1900-01-01',@preciotalla bit = false,@preciocolor bit = false," & _
                "@soloweb bit = false,@www nvarchar(250) = '',@ofertasn bit = false,@pvpoferta money = 0,@finioferta datetime = '1900-01-01',@ffinoferta datetime = " & _
                "'1900-01-01',@iddepartamentoweb int = 0,@idseccion int = 0,@consultar bit = false,@factumes int = 0,@desdemes int = 0,@tasapverde float = 0," & _
                "@margencomercial1 float = 0,@portes money = 0,@imagen nvarchar(250) = '',@webconsulta nvarchar(250) = '',@articulokit bit = false,@fultcompra " & _
                "datetime = '1900-01-01',@ultcantcompra float = 0,@ultpreciocompra money = 0,@fultfactura datetime = '1900-01-01',@coste money = 0,@iddisponibilidad " & _
                "int = 0,@feclprevistallegada datetime = '1900-01-01',@idusuario int = 0,@ultpreciocoste money = 0,@margencomercial2 float = 0,@margencomercial3 float " & _
                "= 0,@margencomercial4 float = 0,@margencomercialtpv float = 0,@margencomercialoferta float = 0,@isbn nvarchar(250) = '',@idplaca int = 0," & _
                "@unidadesplaca int = 0,@dtoexposicion bit = false,@impdtoexposicion money = 0,@unidadmedidasale int = 0,@idacrilico int = 0,@idserigrafia int = 0," & _
                "@unidadentra float = 0,@unidadsale float = 0,@equivalenciaentra nvarchar(250) = '',@equivalenciasale nvarchar(250) = '',@bloquede nvarchar(250) = ''," & _
                "@preciosalida money = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO articulo (idcodigo,descripcion,detalle,codbarras,codbarrasprov,ctaventas," & _
                "ctacompras,idfamilia,idmarca,idmodelo,idcolor,idacabado,tiposervicio,idmateria,falta,fbaja,fedicion,ivasn,localizacion,unimedida,peso,pesocaja," & _
                "unicaja,aranceles,fcaducidad,volumen,alto,ancho,largo,tara,stockini,stockmini,stockmax,pendienterecibir,pendienteservir,iva,servicio,usointerno," & _
                "compuesto,deteriorado,robado,perdido,obsoleto,inventaria,novedad,controlexistencias,listar,web,formaventa,precauciones,descripcionoferta,tipoenvase," & _
                "refprov,idautor,ideditorial,idcoleccion,unidadvolumen,observaciones,pvp1,pvp2,pvp3,pvp4,pvptpv,dto1,dto2,dto3,dto4,dtotpv,ean,idproveedor,cantultima," & _
                "existencias,activarpeyme,lote,unidadlote,controlnserie,controllote,diaslote,garantia,fenvase,preciotalla,preciocolor,soloweb,www,ofertasn,pvpoferta," & _
                "finioferta,ffinoferta,iddepartamentoweb,idseccion,consultar,factumes,desdemes,tasapverde,margencomercial1,portes,imagen,webconsulta,articulokit," & _
                "fultcompra,ultcantcompra,ultpreciocompra,fultfactura,coste,iddisponibilidad,feclprevistallegada,idusuario,ultpreciocoste,margencomercial2," & _
                "margencomercial3,margencomercial4,margencomercialtpv,margencomercialoferta,isbn,idplaca,unidadesplaca,dtoexposicion,importedescuentoexposicion," & _
                "unidadmedidasale,idacrilico,idserigrafia,unidadentra,unidadsale,equivalenciaentra,equivalenciasale,bloquede,preciosalida) VALUES (@idcodigo," & _
                "@descripcion,@detalle,@codbarras,@codbarrasprov,@ctaventas,@ctacompras,@idfamilia,@idmarca,@idmodelo,@idcolor,@idacabado,@tiposervicio,@idmateria," & _
                "@falta,@fbaja,@fedicion,@ivasn,@localizacion,@unimedida,@peso,@pesocaja,@unicaja,@aranceles,@fcaducidad,@volumen,@alto,@ancho,@largo,@tara,@stockini," & _
                "@stockmini,@stockmax,@pendienterecibir,@pendienteservir,@iva,@servicio,@usointerno,@compuesto,@deteriorado,@robado,@perdido,@obsoleto,@inventaria," & _
                "@novedad,@controlexistencias,@listar,@web,@formaventa,@precauciones,@descripcionoferta,@TipoEnvase,@refprov,@idautor,@ideditorial,@idcoleccion," & _
                "@unidadvolumen,@observaciones,@pvp1,@pvp2,@pvp3,@pvp4,@pvptpv,@dto1,@dto2,@dto3,@dto4,@dtotpv,@ean,@idproveedor,@cantultima,@existencias," & _
                "@activarpeyme,@lote,@unidadlote,@controlnserie,@controllote,@diaslote,@garantia,@fenvase,@preciotalla,@preciocolor,@soloweb,@www,@ofertasn,@pvpoferta," & _
                "@finioferta,@ffinoferta,@iddepartamentoweb,@idseccion,@consultar,@factumes,@desdemes,@tasapverde,@margencomercial1,@portes,@imagen,@webconsulta," & _
                "@articulokit,@fultcompra,@ultcantcompra,@ultpreciocompra,@fultfactura,@coste,@iddisponibilidad,@feclprevistallegada,@idusuario,@ultpreciocoste," & _
                "@margencomercial2,@margencomercial3,@margencomercial4,@margencomercialtpv,@margencomercialoferta,@isbn,@idplaca,@unidadesplaca,@dtoexposicion," & _
                "@impdtoexposicion,@unidadmedidasale,@idacrilico,@idserigrafia,@unidadentra,@unidadsale,@equivalenciaentra,@equivalenciasale,@bloquede,@preciosalida) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoDtoModelo(@idmodel int = 0,@medidasalt float = 0,@limitesup float = 0,@limiteinf float = 0,@alturastand float = 0," & _
                "@LadoI float = 0,@LadoD float = 0,@Mar bit = false,@Fij bit = false,@marcoancholimarcosup nvarchar(250) = '',@marcoancholiperfilfij nvarchar(250) = " & _
                "'',@marcoancholiacrilicofij nvarchar(250) = '',@marcoancholialturafij nvarchar(250) = '',@marcoancholiperfilhoj nvarchar(250) = ''," & _
                "@marcoancholiacrilicohoj nvarchar(250) = '',@marcoancholialturahoj nvarchar(250) = '',@marcoestrecholimarcosupein nvarchar(250) = ''," & _
                "@marcoestrecholiperfilfij nvarchar(250) = '',@marcoestrecholiacrilicofij nvarchar(250) = '',@marcoestrecholialturafij nvarchar(250) = ''," & _
                "@marcoestrecholiperfilhoj nvarchar(250) = '',@marcoestrecholiacrilicohoj nvarchar(250) = '',@marcoestrecholialturahoj nvarchar(250) = ''," & _
                "@marcoancholdmarcosupein nvarchar(250) = '',@marcoancholdperfilfij nvarchar(250) = '',@marcoancholdacrilicofij nvarchar(250) = ''," & _
                "@marcoancholdalturafij nvarchar(250) = '',@marcoancholdperfilhoj nvarchar(250) = '',@marcoancholdacrilicohoj nvarchar(250) = ''," & _
                "@marcoancholdalturahoj nvarchar(250) = '',@marcoestrecholdmarcosupein nvarchar(250) = '',@marcoestrecholdperfilfij nvarchar(250) = ''," & _
                "@marcoestrecholdacrilicofij nvarchar(250) = '',@marcoestrecholdalturafij nvarchar(250) = '',@marcoestrecholdperfilhoj nvarchar(250) = ''," & _
                "@marcoestrecholdacrilicohoj nvarchar(250) = '',@marcoestrecholdalturahoj nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO dtomodelo " & _
                "(idmodel,medidasalt,limitesup,limiteinf,alturastand,ladoi,ladod,mar,fij,marcoancholimarcosup,marcoancholiperfilfij,marcoancholiacrilicofij," & _
                "marcoancholialturafij,marcoancholiperfilhoj,marcoancholiacrilicohoj,marcoancholialturahoj,marcoestrecholimarcosupein,marcoestrecholiperfilfij," & _
                "marcoestrecholiacrilicofij,marcoestrecholialturafij,marcoestrecholiperfilhoj,marcoestrecholiacrilicohoj,marcoestrecholialturahoj," & _
                "marcoancholdmarcosupein,marcoancholdperfilfij,marcoancholdacrilicofij,marcoancholdalturafij,marcoancholdperfilhoj,marcoancholdacrilicohoj," & _
                "marcoancholdalturahoj,marcoestrecholdmarcosupein,marcoestrecholdperfilfij,marcoestrecholdacrilicofij,marcoestrecholdalturafij," & _
                "marcoestrecholdperfilhoj,marcoestrecholdacrilicohoj,marcoestrecholdalturahoj) VALUES (@idmodel,@medidasalt,@limitesup,@limiteinf,@alturastand,@LadoI," & _
                "@LadoD,@Mar,@Fij,@marcoancholimarcosup,@marcoancholiperfilfij,@marcoancholiacrilicofij,@marcoancholialturafij,@marcoancholiperfilhoj," & _
                "@marcoancholiacrilicohoj,@marcoancholialturahoj,@marcoestrecholimarcosupein,@marcoestrecholiperfilfij,@marcoestrecholiacrilicofij," & _
                "@marcoestrecholialturafij,@marcoestrecholiperfilhoj,@marcoestrecholiacrilicohoj,@marcoestrecholialturahoj,@marcoancholdmarcosupein," & _
                "@marcoancholdperfilfij,@marcoancholdacrilicofij,@marcoancholdalturafij,@marcoancholdperfilhoj,@marcoancholdacrilicohoj,@marcoancholdalturahoj," & _
                "@marcoestrecholdmarcosupein,@marcoestrecholdperfilfij,@marcoestrecholdacrilicofij,@marcoestrecholdalturafij,@marcoestrecholdperfilhoj," & _
                "@marcoestrecholdacrilicohoj,@marcoestrecholdalturahoj) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  ges_LeeBultosArticulo(@articulo nvarchar(250) = '',@Bultos float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Bultos = " & _
                "ISNULL((SELECT unicaja FROM articulo WHERE idcodigo = @articulo), 0)",
            "CREATE PROCEDURE  ges_LeeKilosArticulo(@articulo nvarchar(250) = '',@kilos float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @kilos = " & _
                "ISNULL((SELECT peso FROM articulo WHERE idcodigo = @articulo), 0)",
            "CREATE PROCEDURE  gestion_LeeAgenciaTransporteCliente(@Codigo numeric(18,0) = 0,@Agencia int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Agencia = ISNULL((SELECT idtransportista FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeBloqueoCliente(@Codigo numeric(18,0) = 0,@Bloqueo bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Bloqueo = " & _
                "ISNULL((SELECT bloquear FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeDtoCliente(@Codigo numeric(18,0) = 0,@Dto float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Dto = ISNULL((SELECT " & _
                "dtohabitual FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeDtoppCliente(@Codigo numeric(18,0) = 0,@Dtopp float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Dtopp = " & _
                "ISNULL((SELECT dtopp FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeFpagoCliente(@Codigo numeric(18,0) = 0,@FPago int = 0 OUTPUT,@modo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON SET @FPago " & _
                "= ISNULL((SELECT idformadepago FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeIRPFCliente(@Codigo numeric(18,0) = 0,@IRPF bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @IRPF = " & _
                "ISNULL((SELECT irpf FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeRecargoCliente(@Codigo numeric(18,0) = 0,@Recargo bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Recargo = " & _
                "ISNULL((SELECT recargo FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeTipoIvaCliente(@Codigo numeric(18,0) = 0,@TipoIva int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @TipoIva = " & _
                "ISNULL((SELECT iva FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeePrimerCliente(@Codigo numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = ISNULL((SELECT " & _
                "MIN(idcliente) FROM clientes), 0)",
            "CREATE PROCEDURE  gestion_LeeUltimoCliente(@Ultimo numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT " & _
                "MAX(idcliente) FROM clientes), 0)",
            "CREATE PROCEDURE  gestion_ExisteCliente(@Codigo int = 0,@Existe int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Existe = (SELECT COUNT(*) FROM " & _
                "clientes WHERE idcliente = @Codigo)",
            "CREATE PROCEDURE  gestion_BorraCliente(@Codigo numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM clientes WHERE idcliente = @Codigo " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCliente(@idcliente numeric(18,0) = 0,@nombrefiscal nvarchar(250) = '',@nombrecomercial nvarchar(250) = '',@cif " & _
                "nvarchar(250) = '',@fechaalta datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@idtipocliente int = 0,@idformadepago int = 0," & _
                "@cuentacontable nvarchar(250) = '',@recargo bit = false,@catalogo bit = false,@muestras bit = false,@apoyos bit = false,@maquetas bit = false," & _
                "@expositores bit = false,@pedidominimo bit = false,@pedminimo money = 0,@bloquear bit = false,@idtransportista int = 0,@tipofactura int = 0,@portes " & _
                "int = 0,@dtohabitual float = 0,@dtopp float = 0,@facturara numeric(18,0) = 0,@mesvacaciones int = 0,@recargovacaciones float = 0,@riesgoconcedido " & _
                "money = 0,@riesgodispuesto money = 0,@riesgoactual money = 0,@modoretencion int = 0,@irpf bit = false,@clavemailing int = 0,@dia1 int = 0,@dia2 int = " & _
                "0,@dia3 int = 0,@pendientefacturar money = 0,@albaranfactura int = 0,@idzona int = 0,@idruta int = 0,@idagente int = 0,@idagente2 int = 0,@comision " & _
                "float = 0,@comision2 float = 0,@recargofinanciero float = 0,@puntoverde bit = false,@iva int = 0,@polizacredito nvarchar(250) = '',@impoliza money = " & _
                "0,@motivobloqueo nvarchar(250) = '',@fnacimiento datetime = '1900-01-01',@sexo int = 0,@nifconyuge nvarchar(250) = '',@nombreconyuge nvarchar(250) = " & _
                "'',@lugarnaci nvarchar(250) = '',@profesion nvarchar(250) = '',@fcaducidad datetime = '1900-01-01',@tiposcarnet nvarchar(250) = '',@lugar " & _
                "nvarchar(250) = '',@direccion nvarchar(250) = '',@cpostal nvarchar(250) = '',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@pais " & _
                "nvarchar(250) = '',@numero nvarchar(250) = '',@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta nvarchar(250) = '',@departamento " & _
                "nvarchar(250) = '',@contacto nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email nvarchar(250) = '',@extension " & _
                "nvarchar(250) = '',@titulolicencia nvarchar(250) = '',@agenciacomisiones numeric(18,0) = 0,@paginaweb nvarchar(250) = '',@seriefactura char(4) = ''," & _
                "@banco nvarchar(250) = '',@bancoccc nvarchar(250) = '',@bancodireccion nvarchar(250) = '',@bancopoblacion nvarchar(250) = '',@bancoprovincia " & _
                "nvarchar(250) = '',@bancopais nvarchar(250) = '',@bancotelefono nvarchar(250) = '',@bancofax nvarchar(250) = '',@bancocontacto nvarchar(250) = ''," & _
                "@bancoobs nvarchar(250) = '',@idtipodto int = 0,@direccionF nvarchar(250) = '',@poblacionF nvarchar(250) = '',@provinciaF nvarchar(250) = ''," & _
                "@cpostalF nvarchar(250) = '',@telefonoF nvarchar(250) = '',@contactoF nvarchar(250) = '',@departamentoF nvarchar(250) = '',@faxF nvarchar(250) = ''," & _
                "@telefono2 nvarchar(250) = '',@telefono3 nvarchar(250) = '',@telefono4 nvarchar(250) = '',@telefono5 nvarchar(250) = '',@telefono6 nvarchar(250) = ''," & _
                "@movil nvarchar(250) = '',@cee bit = false,@extranjero bit = false,@TARIFA int = 0,@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON UPDATE clientes SET nombrefiscal=@nombrefiscal,nombrecomercial=@nombrecomercial,cif=@cif,fechaalta=@fechaalta,observaciones=@observaciones," & _
                "idtipocliente=@idtipocliente,idformadepago=@idformadepago,cuentacontable=@cuentacontable,recargo=@recargo,catalogo=@catalogo,muestras=@muestras," & _
                "apoyos=@apoyos,maquetas=@maquetas,expositores=@expositores,pedidominimo=@pedidominimo,pedminimo=@pedminimo,bloquear=@bloquear," & _
                "idtransportista=@idtransportista,tipofactura=@tipofactura,portes=@portes,dtohabitual=@dtohabitual,dtopp=@dtopp,facturara=@facturara," & _
                "mesvacaciones=@mesvacaciones,recargovacaciones=@recargovacaciones,riesgoconcedido=@riesgoconcedido,riesgodispuesto=@riesgodispuesto," & _
                "riesgoactual=@riesgoactual,modoretencion=@modoretencion,irpf=@irpf,clavemailing=@clavemailing,dia1=@dia1,dia2=@dia2,dia3=@dia3," & _
                "pendientefacturar=@pendientefacturar,albaranfactura=@albaranfactura,idzona=@idzona,idruta=@idruta,idagente=@idagente,idagente2=@idagente2," & _
                "comision=@comision,comision2=@comision2,recargofinanciero=@recargofinanciero,puntoverde=@puntoverde,iva=@iva,polizacredito=@polizacredito," & _
                "impoliza=@impoliza,motivobloqueo=@motivobloqueo,fnacimiento=@fnacimiento,sexo=@sexo,nifconyuge=@nifconyuge,nombreconyuge=@nombreconyuge," & _
                "lugarnaci=@lugarnaci,profesion=@profesion,fcaducidad=@fcaducidad,tiposcarnet=@tiposcarnet,lugar=@lugar,direccion=@direccion,cpostal=@cpostal," & _
                "poblacion=@poblacion,provincia=@provincia,pais=@pais,numero=@numero,escalera=@escalera,piso=@piso,puerta=@puerta,departamento=@departamento," & _
                "contacto=@contacto,telefono=@telefono,fax=@fax,email=@email,extension=@extension,titulolicencia=@titulolicencia,agenciacomisiones=@agenciacomisiones," & _
                "paginaweb=@paginaweb,seriefactura=@seriefactura,banco=@banco,bancoccc=@bancoccc,bancodireccion=@bancodireccion,bancopoblacion=@bancopoblacion," & _
                "bancoprovincia=@bancoprovincia,bancopais=@bancopais,bancotelefono=@bancotelefono,bancofax=@bancofax,bancocontacto=@bancocontacto,bancoobs=@bancoobs," & _
                "idtipodto=@idtipodto,direccionf=@direccionF,poblacionf=@poblacionF,provinciaf=@provinciaF,cpostalf=@cpostalF,telefonof=@telefonoF," & _
                "contactof=@contactoF,departamentof=@departamentoF,faxf=@faxF,telefono2=@telefono2,telefono3=@telefono3,telefono4=@telefono4,telefono5=@telefono5," & _
                "telefono6=@telefono6,movil=@movil,cee=@cee,extranjero=@extranjero,tarifa=@TARIFA,numerofactura=@numerofactura WHERE idcliente = @idcliente RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCuentaContableCliente(@idcliente numeric(18,0) = 0,@cuentacontable nvarchar(250) = '') WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE clientes SET cuentacontable=@cuentacontable WHERE idcliente = @idcliente RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoCliente(@idcliente numeric(18,0) = 0,@nombrefiscal nvarchar(250) = '',@nombrecomercial nvarchar(250) = '',@cif " & _
                "nvarchar(250) = '',@fechaalta datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@idtipocliente int = 0,@idformadepago int = 0," & _
                "@cuentacontable nvarchar(250) = '',@recargo bit = false,@catalogo bit = false,@muestras bit = false,@apoyos bit = false,@maquetas bit = false," & _
                "@expositores bit = false,@pedidominimo bit = false,@pedminimo money = 0,@bloquear bit = false,@idtransportista int = 0,@tipofactura int = 0,@portes " & _
                "int = 0,@dtohabitual float = 0,@dtopp float = 0,@facturara numeric(18,0) = 0,@mesvacaciones int = 0,@recargovacaciones float = 0,@riesgoconcedido " & _
                "money = 0,@riesgodispuesto money = 0,@riesgoactual money = 0,@modoretencion int = 0,@irpf bit = false,@clavemailing int = 0,@dia1 int = 0,@dia2 int = " & _
                "0,@dia3 int = 0,@pendientefacturar money = 0,@albaranfactura int = 0,@idzona int = 0,@idruta int = 0,@idagente int = 0,@idagente2 int = 0,@comision " & _
                "float = 0,@comision2 float = 0,@recargofinanciero float = 0,@puntoverde bit = false,@iva int = 0,@polizacredito nvarchar(250) = '',@impoliza money = " & _
                "0,@motivobloqueo nvarchar(250) = '',@fnacimiento datetime = '1900-01-01',@sexo int = 0,@nifconyuge nvarchar(250) = '',@nombreconyuge nvarchar(250) = " & _
                "'',@lugarnaci nvarchar(250) = '',@profesion nvarchar(250) = '',@fcaducidad datetime = '1900-01-01',@tiposcarnet nvarchar(250) = '',@lugar " & _
                "nvarchar(250) = '',@direccion nvarchar(250) = '',@cpostal nvarchar(250) = '',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@pais " & _
                "nvarchar(250) = '',@numero nvarchar(250) = '',@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta nvarchar(250) = '',@departamento " & _
                "nvarchar(250) = '',@contacto nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email nvarchar(250) = '',@extension " & _
                "nvarchar(250) = '',@titulolicencia nvarchar(250) = '',@agenciacomisiones numeric(18,0) = 0,@paginaweb nvarchar(250) = '',@seriefactura char(4) = ''," & _
                "@banco nvarchar(250) = '',@bancoccc nvarchar(250) = '',@bancodireccion nvarchar(250) = '',@bancopoblacion nvarchar(250) = '',@bancoprovincia " & _
                "nvarchar(250) = '',@bancopais nvarchar(250) = '',@bancotelefono nvarchar(250) = '',@bancofax nvarchar(250) = '',@bancocontacto nvarchar(250) = ''," & _
                "@bancoobs nvarchar(250) = '',@idtipodto int = 0,@direccionF nvarchar(250) = '',@poblacionF nvarchar(250) = '',@provinciaF nvarchar(250) = ''," & _
                "@cpostalF nvarchar(250) = '',@telefonoF nvarchar(250) = '',@contactoF nvarchar(250) = '',@departamentoF nvarchar(250) = '',@faxF nvarchar(250) = ''," & _
                "@telefono2 nvarchar(250) = '',@telefono3 nvarchar(250) = '',@telefono4 nvarchar(250) = '',@telefono5 nvarchar(250) = '',@telefono6 nvarchar(250) = ''," & _
                "@movil nvarchar(250) = '',@cee bit = false,@extranjero bit = false,@TARIFA int = 0,@numerofactura numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON INSERT INTO clientes (idcliente,nombrefiscal,nombrecomercial,cif,fechaalta,observaciones,idtipocliente,idformadepago,cuentacontable,recargo," & _
                "catalogo,muestras,apoyos,maquetas,expositores,pedidominimo,pedminimo,bloquear,idtransportista,tipofactura,portes,dtohabitual,dtopp,facturara," & _
                "mesvacaciones,recargovacaciones,riesgoconcedido,riesgodispuesto,riesgoactual,modoretencion,irpf,clavemailing,dia1,dia2,dia3,pendientefacturar," & _
                "albaranfactura,idzona,idruta,idagente,idagente2,comision,comision2,recargofinanciero,puntoverde,iva,polizacredito,impoliza,motivobloqueo,fnacimiento," & _
                "sexo,nifconyuge,nombreconyuge,lugarnaci,profesion,fcaducidad,tiposcarnet,lugar,direccion,cpostal,poblacion,provincia,pais,numero,escalera,piso,puerta," & _
                "departamento,contacto,telefono,fax,email,extension,titulolicencia,agenciacomisiones,paginaweb,seriefactura,banco,bancoccc,bancodireccion," & _
                "bancopoblacion,bancoprovincia,bancopais,bancotelefono,bancofax,bancocontacto,bancoobs,idtipodto,direccionf,poblacionf,provinciaf,cpostalf,telefonof," & _
                "contactof,departamentof,faxf,telefono2,telefono3,telefono4,telefono5,telefono6,movil,cee,extranjero,tarifa,numerofactura) VALUES (@idcliente," & _
                "@nombrefiscal,@nombrecomercial,@cif,@fechaalta,@observaciones,@idtipocliente,@idformadepago,@cuentacontable,@recargo,@catalogo,@muestras,@apoyos," & _
                "@maquetas,@expositores,@pedidominimo,@pedminimo,@bloquear,@idtransportista,@tipofactura,@portes,@dtohabitual,@dtopp,@facturara,@mesvacaciones," & _
                "@recargovacaciones,@riesgoconcedido,@riesgodispuesto,@riesgoactual,@modoretencion,@irpf,@clavemailing,@dia1,@dia2,@dia3,@pendientefacturar," & _
                "@albaranfactura,@idzona,@idruta,@idagente,@idagente2,@comision,@comision2,@recargofinanciero,@puntoverde,@iva,@polizacredito,@impoliza,@motivobloqueo," & _
                "@fnacimiento,@sexo,@nifconyuge,@nombreconyuge,@lugarnaci,@profesion,@fcaducidad,@tiposcarnet,@lugar,@direccion,@cpostal,@poblacion,@provincia,@pais," & _
                "@numero,@escalera,@piso,@puerta,@departamento,@contacto,@telefono,@fax,@email,@extension,@titulolicencia,@agenciacomisiones,@paginaweb,@seriefactura," & _
                "@banco,@bancoccc,@bancodireccion,@bancopoblacion,@bancoprovincia,@bancopais,@bancotelefono,@bancofax,@bancocontacto,@bancoobs,@idtipodto,@direccionF," & _
                "@poblacionF,@provinciaF,@cpostalF,@telefonoF,@contactoF,@departamentoF,@faxF,@telefono2,@telefono3,@telefono4,@telefono5,@telefono6,@movil,@cee," & _
                "@extranjero,@TARIFA,@numerofactura) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoTipoCliente(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tipocliente (descripcion) " & _
                "VALUES (@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreTipoCliente(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM tipocliente WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeAgenciaTransporteProveedor(@Codigo numeric(18,0) = 0,@Agencia int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Agencia = ISNULL((SELECT idtrasportista FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeBloqueoProveedor(@Codigo numeric(18,0) = 0,@Bloqueo bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Bloqueo = " & _
                "ISNULL((SELECT bloquear FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeDtoProveedor(@Codigo numeric(18,0) = 0,@Dto float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Dto = " & _
                "ISNULL((SELECT dtohabitual FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeDtoppProveedor(@Codigo numeric(18,0) = 0,@Dtopp float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Dtopp = " & _
                "ISNULL((SELECT dtopp FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeFpagoProveedor(@Codigo numeric(18,0) = 0,@FPago int = 0 OUTPUT,@modo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@FPago = ISNULL((SELECT idformapago FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeIRPFProveedor(@Codigo numeric(18,0) = 0,@IRPF bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @IRPF = " & _
                "ISNULL((SELECT irpf FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeRecargoProveedor(@Codigo numeric(18,0) = 0,@Recargo bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Recargo = " & _
                "ISNULL((SELECT recargo FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeTipoIvaProveedor(@Codigo numeric(18,0) = 0,@TipoIva int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @TipoIva = " & _
                "ISNULL((SELECT iva FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeePrimerProveedor(@Codigo numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = ISNULL((SELECT " & _
                "MIN(idproveedor) FROM proveedores), 0)",
            "CREATE PROCEDURE  gestion_LeeUltimoProveedor(@Ultimo numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ultimo = ISNULL((SELECT " & _
                "MAX(idproveedor) FROM proveedores), 0)",
            "CREATE PROCEDURE  gestion_ExisteProveedor(@Codigo int = 0,@Existe int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Existe = (SELECT COUNT(*) " & _
                "FROM proveedores WHERE idproveedor = @Codigo)",
            "CREATE PROCEDURE  gestion_BorraProveedor(@Codigo numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM proveedores WHERE idproveedor = " & _
                "@Codigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaProveedor(@Idproveedor numeric(18,0) = 0,@Nombrefiscal nvarchar(250) = '',@Nombrecomercial nvarchar(250) = '',@Cif " & _
                "nvarchar(250) = '',@Fechaalta datetime = '1900-01-01',@Observaciones nvarchar(1000) = '',@Idtipocliente int = 0,@Idformapago int = 0,@Cuentacontable " & _
                "nvarchar(250) = '',@Recargo bit = false,@Catalogo bit = false,@Muestras bit = false,@Apoyos bit = false,@Maquetas bit = false,@Expositores bit = " & _
                "false,@Pedidominimo bit = false,@Pedminimoeuros money = 0,@Bloquear bit = false,@Idtrasportista int = 0,@Tipofactura int = 0,@Portes bit = false," & _
                "@Dtohabitual float = 0,@Dtopp float = 0,@Facturara numeric(18,0) = 0,@Mesvacaciones int = 0,@Recargovaciones float = 0,@Riesgoconcedido money = 0," & _
                "@Riesgodispuesto money = 0,@Riesgoactual money = 0,@Modoretencion int = 0,@Irpf bit = false,@Clavemail int = 0,@Dia1 int = 0,@Dia2 int = 0,@Dia3 int " & _
                "= 0,@Pendientefacturar money = 0,@Albaranfactura int = 0,@Idzona int = 0,@Idruta int = 0,@Idagente int = 0,@Idagente2 int = 0,@Comision float = 0," & _
                "@Comision2 float = 0,@Recargofinanciero int = 0,@Puntoverde bit = false,@Iva bit = false,@Polizacredito nvarchar(250) = '',@Impoliza money = 0," & _
                "@Motivobloqueo nvarchar(250) = '',@Editorial int = 0,@Diasdevolu int = 0,@Departamento nvarchar(250) = '',@Contacto nvarchar(250) = '',@Telefono " & _
                "nvarchar(250) = '',@Fax nvarchar(250) = '',@Email nvarchar(250) = '',@Extension nvarchar(250) = '',@Lugar nvarchar(250) = '',@Direccion nvarchar(250) " & _
                "= '',@Cpostal nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Provincia nvarchar(250) = '',@Pais nvarchar(250) = '',@Agencia nvarchar(250) = ''," & _
                "@Numero nvarchar(250) = '',@Escalera nvarchar(250) = '',@Piso nvarchar(250) = '',@Puerta nvarchar(250) = '',@paginaweb nvarchar(250) = '',@Faxpedidos " & _
                "nvarchar(250) = '',@Cuentacontablecliente nvarchar(250) = '',@Banco nvarchar(250) = '',@Bancoccc nvarchar(250) = '',@Bancodireccion nvarchar(250) = " & _
                "'',@bancopoblacion nvarchar(250) = '',@bancoprovincia nvarchar(250) = '',@Bancopais nvarchar(250) = '',@Bancotelefono nvarchar(250) = '',@Bancofax " & _
                "nvarchar(250) = '',@Bancocontacto nvarchar(250) = '',@bancoobs nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE proveedores SET " & _
                "nombrefiscal=@Nombrefiscal,nombrecomercial=@Nombrecomercial,cif=@Cif,fechaalta=@Fechaalta,observaciones=@Observaciones,idtipocliente=@Idtipocliente," & _
                "idformapago=@Idformapago,cuentacontable=@Cuentacontable,recargo=@Recargo,catalogo=@Catalogo,muestras=@Muestras,apoyos=@Apoyos,maquetas=@Maquetas," & _
                "expositores=@Expositores,pedidominimo=@Pedidominimo,pedminimoeuros=@Pedminimoeuros,bloquear=@Bloquear,idtrasportista=@Idtrasportista," & _
                "tipofactura=@Tipofactura,portes=@Portes,dtohabitual=@Dtohabitual,dtopp=@Dtopp,facturara=@Facturara,mesvacaciones=@Mesvacaciones," & _
                "recargovaciones=@Recargovaciones,riesgoconcedido=@Riesgoconcedido,riesgodispuesto=@Riesgodispuesto,riesgoactual=@Riesgoactual," & _
                "modoretencion=@Modoretencion,irpf=@Irpf,clavemail=@Clavemail,dia1=@Dia1,dia2=@Dia2,dia3=@Dia3,pendientefacturar=@Pendientefacturar," & _
                "albaranfactura=@Albaranfactura,idzona=@Idzona,idruta=@Idruta,idagente=@Idagente,idagente2=@Idagente2,comision=@Comision,comision2=@Comision2," & _
                "recargofinanciero=@Recargofinanciero,puntoverde=@Puntoverde,iva=@Iva,polizacredito=@Polizacredito,impoliza=@Impoliza,motivobloqueo=@Motivobloqueo," & _
                "editorial=@Editorial,diasdevolu=@Diasdevolu,departamento=@Departamento,contacto=@Contacto,telefono=@Telefono,fax=@Fax,email=@Email," & _
                "extension=@Extension,lugar=@Lugar,direccion=@Direccion,cpostal=@Cpostal,poblacion=@Poblacion,provincia=@Provincia,pais=@Pais,agencia=@Agencia," & _
                "numero=@Numero,escalera=@Escalera,piso=@Piso,puerta=@Puerta,paginaweb=@paginaweb,faxpedidos=@Faxpedidos,cuentacontablecliente=@Cuentacontablecliente," & _
                "banco=@Banco,bancoccc=@Bancoccc,bancodireccion=@Bancodireccion,bancopoblacion=@bancopoblacion,bancoprovincia=@bancoprovincia,bancopais=@Bancopais," & _
                "bancotelefono=@Bancotelefono,bancofax=@Bancofax,bancocontacto=@Bancocontacto,bancoobs=@bancoobs WHERE idproveedor = @idproveedor RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCuentaContableProveedor(@idproveedor numeric(18,0) = 0,@cuentacontable nvarchar(250) = '') WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE proveedores SET cuentacontable=@cuentacontable WHERE idproveedor = @idproveedor RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoProveedor(@Idproveedor numeric(18,0) = 0,@Nombrefiscal nvarchar(250) = '',@Nombrecomercial nvarchar(250) = '',@Cif " & _
                "nvarchar(250) = '',@Fechaalta datetime = '1900-01-01',@Observaciones nvarchar(1000) = '',@Idtipocliente int = 0,@Idformapago int = 0,@Cuentacontable " & _
                "nvarchar(250) = '',@Recargo bit = false,@Catalogo bit = false,@Muestras bit = false,@Apoyos bit = false,@Maquetas bit = false,@Expositores bit = " & _
                "false,@Pedidominimo bit = false,@Pedminimoeuros money = 0,@Bloquear bit = false,@Idtrasportista int = 0,@Tipofactura int = 0,@Portes bit = false," & _
                "@Dtohabitual float = 0,@Dtopp float = 0,@Facturara numeric(18,0) = 0,@Mesvacaciones int = 0,@Recargovaciones float = 0,@Riesgoconcedido money = 0," & _
                "@Riesgodispuesto money = 0,@Riesgoactual money = 0,@Modoretencion int = 0,@Irpf bit = false,@Clavemail int = 0,@Dia1 int = 0,@Dia2 int = 0,@Dia3 int " & _
                "= 0,@Pendientefacturar money = 0,@Albaranfactura int = 0,@Idzona int = 0,@Idruta int = 0,@Idagente int = 0,@Idagente2 int = 0,@Comision float = 0," & _
                "@Comision2 float = 0,@Recargofinanciero int = 0,@Puntoverde bit = false,@Iva bit = false,@Polizacredito nvarchar(250) = '',@Impoliza money = 0," & _
                "@Motivobloqueo nvarchar(250) = '',@Editorial int = 0,@Diasdevolu int = 0,@Departamento nvarchar(250) = '',@Contacto nvarchar(250) = '',@Telefono " & _
                "nvarchar(250) = '',@Fax nvarchar(250) = '',@Email nvarchar(250) = '',@Extension nvarchar(250) = '',@Lugar nvarchar(250) = '',@Direccion nvarchar(250) " & _
                "= '',@Cpostal nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Provincia nvarchar(250) = '',@Pais nvarchar(250) = '',@Agencia nvarchar(250) = ''," & _
                "@Numero nvarchar(250) = '',@Escalera nvarchar(250) = '',@Piso nvarchar(250) = '',@Puerta nvarchar(250) = '',@paginaweb nvarchar(250) = '',@Faxpedidos " & _
                "nvarchar(250) = '',@Cuentacontablecliente nvarchar(250) = '',@Banco nvarchar(250) = '',@Bancoccc nvarchar(250) = '',@Bancodireccion nvarchar(250) = " & _
                "'',@bancopoblacion nvarchar(250) = '',@bancoprovincia nvarchar(250) = '',@Bancopais nvarchar(250) = '',@Bancotelefono nvarchar(250) = '',@Bancofax " & _
                "nvarchar(250) = '',@Bancocontacto nvarchar(250) = '',@bancoobs nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO proveedores " & _
                "(idproveedor,nombrefiscal,nombrecomercial,cif,fechaalta,observaciones,idtipocliente,idformapago,cuentacontable,recargo,catalogo,muestras,apoyos," & _
                "maquetas,expositores,pedidominimo,pedminimoeuros,bloquear,idtrasportista,tipofactura,portes,dtohabitual,dtopp,facturara,mesvacaciones,recargovaciones," & _
                "riesgoconcedido,riesgodispuesto,riesgoactual,modoretencion,irpf,clavemail,dia1,dia2,dia3,pendientefacturar,albaranfactura,idzona,idruta,idagente," & _
                "idagente2,comision,comision2,recargofinanciero,puntoverde,iva,polizacredito,impoliza,motivobloqueo,editorial,diasdevolu,departamento,contacto," & _
                "telefono,fax,email,extension,lugar,direccion,cpostal,poblacion,provincia,pais,agencia,numero,escalera,piso,puerta,paginaweb,faxpedidos," & _
                "cuentacontablecliente,banco,bancoccc,bancodireccion,bancopoblacion,bancoprovincia,bancopais,bancotelefono,bancofax,bancocontacto,bancoobs) VALUES " & _
                "(@Idproveedor,@Nombrefiscal,@Nombrecomercial,@Cif,@Fechaalta,@Observaciones,@Idtipocliente,@Idformapago,@Cuentacontable,@Recargo,@Catalogo,@Muestras," & _
                "@Apoyos,@Maquetas,@Expositores,@Pedidominimo,@Pedminimoeuros,@Bloquear,@Idtrasportista,@Tipofactura,@Portes,@Dtohabitual,@Dtopp,@Facturara," & _
                "@Mesvacaciones,@Recargovaciones,@Riesgoconcedido,@Riesgodispuesto,@Riesgoactual,@Modoretencion,@Irpf,@Clavemail,@Dia1,@Dia2,@Dia3,@Pendientefacturar," & _
                "@Albaranfactura,@Idzona,@Idruta,@Idagente,@Idagente2,@Comision,@Comision2,@Recargofinanciero,@Puntoverde,@Iva,@Polizacredito,@Impoliza,@Motivobloqueo," & _
                "@Editorial,@Diasdevolu,@Departamento,@Contacto,@Telefono,@Fax,@Email,@Extension,@Lugar,@Direccion,@Cpostal,@Poblacion,@Provincia,@Pais,@Agencia," & _
                "@Numero,@Escalera,@Piso,@Puerta,@paginaweb,@Faxpedidos,@Cuentacontablecliente,@Banco,@Bancoccc,@Bancodireccion,@bancopoblacion,@bancoprovincia," & _
                "@Bancopais,@Bancotelefono,@Bancofax,@Bancocontacto,@bancoobs) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoTipoProveedor(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tipoproveedor " & _
                "(descripcion) VALUES (@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreTipoProveedor(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM tipoproveedor WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeCliente(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT nombrefiscal FROM clientes WHERE idcliente = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeProveedor(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT nombrefiscal FROM proveedores WHERE idproveedor = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeCuentaContableCliente(@codigo numeric(18,0) = 0,@Cuenta nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Cuenta = ISNULL((SELECT cuentacontable FROM clientes WHERE idcliente = @codigo), '')",
            "CREATE PROCEDURE  gestion_LeeCodigoProveedor(@Codigo numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM proveedores " & _
                "WHERE idproveedor = @Codigo)",
            "CREATE PROCEDURE  gestion_ActualizaDatos1Cliente(@Cliente numeric(18,0) = 0,@FP int = 0,@Dto float = 0,@Comercial numeric(18,0) = 0,@Agencia int = 0," & _
                "@Dtopp float = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE clientes SET idformadepago = @FP,dtohabitual = @Dto,idagente = @Comercial,idtransportista " & _
                "= @Agencia,dtopp = @Dtopp WHERE idcliente = @Cliente RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDocumentoIncidenciaCliente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT idincidencias FROM albaranventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero), 0)",
            "CREATE PROCEDURE  gestion_LeeClienteTipoDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@numero numeric(18,0) = 0,@Tipo int = 0," & _
                "@Cliente numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo = 1 SET @Cliente = ISNULL((SELECT idcliente FROM presupuestoventas " & _
                "WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 2 SET @Cliente = ISNULL((SELECT " & _
                "idcliente FROM pedidoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 3 SET " & _
                "@Cliente = ISNULL((SELECT idcliente FROM albaranventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), " & _
                "0) ELSE IF @Tipo = 4 SET @Cliente = ISNULL((SELECT idcliente FROM factura WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @numero), 0) ELSE IF @Tipo = 5 SET @Cliente = ISNULL((SELECT idcliente FROM facturar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND " & _
                "serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 6 SET @Cliente = ISNULL((SELECT idcliente FROM tickets WHERE ejercicio = @Ejercicio AND " & _
                "idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 7 SET @Cliente = ISNULL((SELECT idcliente FROM pedidocompras WHERE " & _
                "ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 8 SET @Cliente = ISNULL((SELECT idcliente " & _
                "FROM albarancompras WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 9 SET @Cliente = " & _
                "ISNULL((SELECT idcliente FROM facturac WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0)",
            "CREATE PROCEDURE  gestion_LeeProveedorTipoDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@numero numeric(18,0) = 0,@Tipo int = 0," & _
                "@Proveedor numeric(18,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo = 7 SET @Proveedor = ISNULL((SELECT idproveedor FROM pedidocompras " & _
                "WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 8 SET @Proveedor = ISNULL((SELECT " & _
                "idproveedor FROM albarancompras WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @numero), 0) ELSE IF @Tipo = 9 " & _
                "SET @Proveedor = ISNULL((SELECT idproveedor FROM facturac WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = " & _
                "@numero), 0)",
            "CREATE PROCEDURE  gestion_ActualizaAgente(@Idagente int = 0,@Nombre nvarchar(250) = '',@Direccion nvarchar(250) = '',@Poblacion nvarchar(250) = ''," & _
                "@Cp nvarchar(250) = '',@Provincia nvarchar(250) = '',@Cif nvarchar(250) = '',@Telefono nvarchar(250) = '',@Fax nvarchar(250) = '',@Email " & _
                "nvarchar(250) = '',@Iva int = 0,@Comision float = 0,@Retencion float = 0,@Ctacontable nvarchar(250) = '',@Basefija money = 0,@Falta datetime = " & _
                "'1900-01-01',@Observaciones nvarchar(1000) = '',@Idzona int = 0,@Idruta int = 0,@Banco nvarchar(250) = '',@Dirban nvarchar(250) = '',@Poban " & _
                "nvarchar(250) = '',@Cpban nvarchar(250) = '',@Proban nvarchar(250) = '',@Ccc nvarchar(250) = '',@Movil nvarchar(250) = '',@Irpf bit = false,@Tipo int " & _
                "= 0,@Porcentajefijo float = 0,@imagen nvarchar(250) = '',@password nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE agente SET " & _
                "nombre=@Nombre,direccion=@Direccion,poblacion=@Poblacion,cp=@Cp,provincia=@Provincia,cif=@Cif,telefono=@Telefono,fax=@Fax,email=@Email,iva=@Iva," & _
                "comision=@Comision,retencion=@Retencion,ctacontable=@Ctacontable,basefija=@Basefija,falta=@Falta,observaciones=@Observaciones,idzona=@Idzona," & _
                "idruta=@Idruta,banco=@Banco,dirban=@Dirban,poban=@Poban,cpban=@Cpban,proban=@Proban,ccc=@Ccc,movil=@Movil,irpf=@Irpf,tipo=@Tipo," & _
                "porcentajefijo=@Porcentajefijo,imagen=@imagen,password=@password WHERE idagente = @Idagente RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoAgente(@Idagente int = 0,@Nombre nvarchar(250) = '',@Direccion nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Cp " & _
                "nvarchar(250) = '',@Provincia nvarchar(250) = '',@Cif nvarchar(250) = '',@Telefono nvarchar(250) = '',@Fax nvarchar(250) = '',@Email nvarchar(250) = " & _
                "'',@Iva int = 0,@Comision float = 0,@Retencion float = 0,@Ctacontable nvarchar(250) = '',@Basefija money = 0,@Falta datetime = '1900-01-01'," & _
                "@Observaciones nvarchar(1000) = '',@Idzona int = 0,@Idruta int = 0,@Banco nvarchar(250) = '',@Dirban nvarchar(250) = '',@Poban nvarchar(250) = ''," & _
                "@Cpban nvarchar(250) = '',@Proban nvarchar(250) = '',@Ccc nvarchar(250) = '',@Movil nvarchar(250) = '',@Irpf bit = false,@Tipo int = 0," & _
                "@Porcentajefijo float = 0,@imagen nvarchar(250) = '',@password nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO agente (idagente," & _
                "nombre,direccion,poblacion,cp,provincia,cif,telefono,fax,email,iva,comision,retencion,ctacontable,basefija,falta,observaciones,idzona,idruta,banco," & _
                "dirban,poban,cpban,proban,ccc,movil,irpf,tipo,porcentajefijo,imagen,password) VALUES (@Idagente,@Nombre,@Direccion,@Poblacion,@Cp,@Provincia,@Cif," & _
                "@Telefono,@Fax,@Email,@Iva,@Comision,@Retencion,@Ctacontable,@Basefija,@Falta,@Observaciones,@Idzona,@Idruta,@Banco,@Dirban,@Poban,@Cpban,@Proban," & _
                "@Ccc,@Movil,@Irpf,@Tipo,@Porcentajefijo,@imagen,@password) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaGestionAgenteL(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@fecha datetime = " & _
                "'1900-01-01',@Nli numeric(18,0) = 0,@idcliente numeric(18,0) = 0,@dfecha datetime = '1900-01-01',@hfecha datetime = '1900-01-01',@observaciones " & _
                "nvarchar(1000) = '',@contacto nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email nvarchar(250) = '',@web nvarchar(250) = " & _
                "'',@estado int = 0,@gestion nvarchar(250) = '',@fpago int = 0,@catalogo bit = false,@idusuario int = 0,@proximavisita datetime = '1900-01-01'," & _
                "@idarticulo nvarchar(250) = '',@idagente int = 0,@idagente2 int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE gestionagente SET ejercicio=@ejercicio," & _
                "idcentro=@centro,serie=@serie,numero=@numero,fecha=@fecha,idcliente=@idcliente,dfecha=@dfecha,hfecha=@hfecha,observaciones=@observaciones," & _
                "contacto=@contacto,telefono=@telefono,fax=@fax,email=@email,web=@web,estado=@estado,gestion=@gestion,fpago=@fpago,catalogo=@catalogo," & _
                "idusuario=@idusuario,proximavisita=@proximavisita,idarticulo=@idarticulo,idagente2=@idagente2 WHERE idagente = @idagente AND nli = @Nli RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoGestionAgente(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@fecha datetime = " & _
                "'1900-01-01',@Nli numeric(18,0) = 0,@idcliente numeric(18,0) = 0,@dfecha datetime = '1900-01-01',@hfecha datetime = '1900-01-01',@observaciones " & _
                "nvarchar(1000) = '',@contacto nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email nvarchar(250) = '',@web nvarchar(250) = " & _
                "'',@estado int = 0,@gestion nvarchar(250) = '',@fpago int = 0,@catalogo bit = false,@idusuario int = 0,@proximavisita datetime = '1900-01-01'," & _
                "@idarticulo nvarchar(250) = '',@idagente int = 0,@idagente2 int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO gestionagente (ejercicio,idcentro," & _
                "serie,numero,fecha,nli,idcliente,dfecha,hfecha,observaciones,contacto,telefono,fax,email,web,estado,gestion,fpago,catalogo,idusuario,proximavisita," & _
                "idarticulo,idagente,idagente2) VALUES (@ejercicio,@centro,@serie,@numero,@fecha,@Nli,@idcliente,@dfecha,@hfecha,@observaciones,@contacto,@telefono," & _
                "@fax,@email,@web,@estado,@gestion,@fpago,@catalogo,@idusuario,@proximavisita,@idarticulo,@idagente,@idagente2) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaGestionAgente(@Agente int = 0,@Nli numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM gestionagente " & _
                "WHERE idagente = @Agente AND nli = @Nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_UltNliGestionAgente(@Agente numeric(18,0) = 0,@Nli int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nli = " & _
                "ISNULL((SELECT MAX(nli) FROM gestionagente WHERE idagente = @Agente), 0)",
            "CREATE PROCEDURE  gestion_LeeAgente1(@Codigo numeric(18,0) = 0,@Agente1 int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Agente1 = " & _
                "ISNULL((SELECT idagente FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeAgente1Proveedor(@Codigo numeric(18,0) = 0,@Agente1 int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Agente1 = " & _
                "ISNULL((SELECT idagente FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeComisionAgente(@Codigo int = 0,@Comision float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Comision = " & _
                "ISNULL((SELECT comision FROM clientes WHERE idcliente = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeComisionAgenteProveedor(@Codigo int = 0,@Comision float = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Comision = " & _
                "ISNULL((SELECT comision FROM proveedores WHERE idproveedor = @Codigo), 0)",
            "CREATE PROCEDURE  gestion_LeeDocumentoGestionAgente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(idagente) FROM gestionagente WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND " & _
                "numero = @Numero), 0)",
            "CREATE PROCEDURE  gestion_LeeNombreComercial(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT nombre FROM agente WHERE idagente = @Codigo), '')",
            "CREATE PROCEDURE  gestion_ActualizaContador(@Ejer int = 0,@Centro int = 0,@Seri nvarchar(250) = '',@Numer int = 0,@Bor1 int = 0,@Bor2 int = 0,@Bor3 " & _
                "int = 0,@Bor4 int = 0,@Bor5 int = 0,@Bor6 int = 0,@Tip int = 0,@Descri nvarchar(250) = '',@Ofi bit = false,@Conta bit = false) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE contador SET numero = @Numer,borra1 = @Bor1,borra2 = @Bor2,borra3 = @Bor3,borra4 = @Bor4,borra5 = @Bor5,borra6 = @Bor6,descripcion " & _
                "= @Descri,oficial = @Ofi,contabiliza = @Conta WHERE ejercicio = @Ejer AND idcentro = @Centro AND serie = @Seri AND tipo = @Tip RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoContador(@Ejer int = 0,@Centro int = 0,@Seri nvarchar(250) = '',@Numer int = 0,@Bor1 int = 0,@Bor2 int = 0,@Bor3 int = " & _
                "0,@Bor4 int = 0,@Bor5 int = 0,@Bor6 int = 0,@Tip int = 0,@Descri nvarchar(250) = '',@Conta bit = false,@Ofi bit = true) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO contador (idcentro,ejercicio,serie,numero,borra1,borra2,borra3,borra4,borra5,borra6,tipo,descripcion,oficial,contabiliza) " & _
                "VALUES (@Centro,@Ejer,@Seri,@Numer,@Bor1,@Bor2,@Bor3,@Bor4,@Bor5,@Bor6,@Tip,@Descri,@Ofi,@Conta) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaIncidencia(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@fecha datetime = '1900-01-01'," & _
                "@idusuario int = 0,@idincidencia int = 0,@idcliente numeric(18,0) = 0,@observaciones nvarchar(1000) = '',@idtipodocumento int = 0,@ejerciciodocumento " & _
                "int = 0,@centrodocumento int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@iddepartamento int = 0,@finalizada bit = false,@fecfin datetime " & _
                "= '1900-01-01',@idagenciatransporte int = 0,@expedicion nvarchar(250) = '',@bultos float = 0,@valor money = 0,@origen int = 0,@destino int = 0," & _
                "@descripcion nvarchar(250) = '',@idestado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO incidencia (ejercicio,idcentro,serie,numero,fecha," & _
                "idusuario,idincidencia,idcliente,observaciones,idtipodocumento,ejerciciodocumento,centrodocumento,seriedoc,numerodoc,iddepartamento,finalizada,fecfin," & _
                "idagenciatransporte,expedicion,bultos,valor,origen,destino,descripcion,idestado) VALUES (@ejercicio,@centro,@serie,@numero,@fecha,@idusuario," & _
                "@idincidencia,@idcliente,@observaciones,@idtipodocumento,@ejerciciodocumento,@centrodocumento,@seriedoc,@numerodoc,@iddepartamento,@finalizada," & _
                "@fecfin,@idagenciatransporte,@expedicion,@bultos,@valor,@origen,@destino,@descripcion,@idestado) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaIncidencia(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@fecha datetime = '1900-01-01'," & _
                "@idusuario int = 0,@idincidencia int = 0,@idcliente numeric(18,0) = 0,@observaciones nvarchar(1000) = '',@idtipodocumento int = 0,@ejerciciodocumento " & _
                "int = 0,@centrodocumento int = 0,@seriedoc char(4) = '',@numerodoc numeric(18,0) = 0,@iddepartamento int = 0,@finalizada bit = false,@fecfin datetime " & _
                "= '1900-01-01',@idagenciatransporte int = 0,@expedicion nvarchar(250) = '',@bultos float = 0,@valor money = 0,@origen int = 0,@destino int = 0," & _
                "@descripcion nvarchar(250) = '',@idestado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE incidencia SET fecha=@fecha,idusuario=@idusuario," & _
                "idincidencia=@idincidencia,idcliente=@idcliente,observaciones=@observaciones,idtipodocumento=@idtipodocumento,ejerciciodocumento=@ejerciciodocumento," & _
                "centrodocumento=@centrodocumento,seriedoc=@seriedoc,numerodoc=@numerodoc,iddepartamento=@iddepartamento,finalizada=@finalizada,fecfin=@fecfin," & _
                "idagenciatransporte=@idagenciatransporte,expedicion=@expedicion,bultos=@bultos,valor=@valor,origen=@origen,destino=@destino,descripcion=@descripcion," & _
                "idestado=@idestado WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaIncidenciaEnDocumento(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@TipoDocumento int = " & _
                "0,@Incidencia int = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF @TipoDocumento = 1 UPDATE presupuestoventas SET idincidencias = @Incidencia WHERE " & _
                "ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 2 UPDATE pedidoventas SET " & _
                "idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 3 " & _
                "UPDATE albaranventas SET idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero ELSE " & _
                "IF @TipoDocumento = 4 UPDATE factura SET idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND " & _
                "numero = @numero ELSE IF @TipoDocumento = 5 UPDATE facturar SET idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND " & _
                "serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 6 UPDATE tickets SET idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND " & _
                "idcentro = @centro AND serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 7 UPDATE pedidocompras SET idincidencias = @Incidencia WHERE " & _
                "ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 8 UPDATE albarancompras SET " & _
                "idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero ELSE IF @TipoDocumento = 9 " & _
                "UPDATE facturac SET idincidencias = @Incidencia WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaNota(@Idnota numeric(18,0) = 0,@Idusuario int = 0,@Texto nvarchar(1000) = '',@Fecha datetime = '1900-01-01',@Cabecera " & _
                "nvarchar(1000) = '',@Pie nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO nota (idnota,idusuario,texto,fecha,cabecera,pie) VALUES " & _
                "(@Idnota,@Idusuario,@Texto,@Fecha,@Cabecera,@Pie) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaNota(@Idnota numeric(18,0) = 0,@Idusuario int = 0,@Texto nvarchar(1000) = '',@Fecha datetime = '1900-01-01'," & _
                "@Cabecera nvarchar(1000) = '',@Pie nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE nota SET idusuario=@Idusuario,texto=@Texto," & _
                "fecha=@Fecha,cabecera=@Cabecera,pie=@Pie WHERE idnota = @Idnota RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEtiqueta WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM etiqueta RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEtiqueta(@nombreagencia nvarchar(250) = '',@texto1 nvarchar(1000) = '',@fecha datetime = '1900-01-01',@de " & _
                "nvarchar(250) = '',@a nvarchar(250) = '',@zonacarga nvarchar(250) = '',@cbseur nvarchar(250) = '',@pedido nvarchar(250) = '',@albaran nvarchar(250) = " & _
                "'',@factura nvarchar(250) = '',@totalbultos nvarchar(250) = '',@bultos nvarchar(250) = '',@peso nvarchar(250) = '',@formapago nvarchar(250) = ''," & _
                "@nombre nvarchar(250) = '',@direccion nvarchar(250) = '',@cp nvarchar(250) = '',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = ''," & _
                "@ejercicio nvarchar(250) = '',@centro nvarchar(250) = '',@serie char(4) = '',@numero nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO etiqueta (nombreagencia,texto1,fecha,de,a,zonacarga,cbseur,pedido,albaran,factura,totalbultos,bultos,peso,formapago,nombre,direccion,cp," & _
                "poblacion,provincia,ejercicio,idcentro,serie,numero) VALUES (@nombreagencia,@texto1,@fecha,@de,@a,@zonacarga,@cbseur,@pedido,@albaran,@factura," & _
                "@totalbultos,@bultos,@peso,@formapago,@nombre,@direccion,@cp,@poblacion,@provincia,@ejercicio,@centro,@serie,@numero) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoContadorEtiqueta(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@tipo int = 0," & _
                "@contador nvarchar(250) = '',@numetiqueta int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO contadoretiqueta (ejercicio,idcentro,serie,numero," & _
                "tipo,contador,numetiqueta) VALUES (@ejercicio,@centro,@serie,@numero,@tipo,@contador,@numetiqueta) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeContadorEtiqueta(@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@tipo int = 0," & _
                "@numetiqueta int = 0,@Etiqueta nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Etiqueta = ISNULL((SELECT contador FROM " & _
                "contadoretiqueta WHERE ejercicio = @ejercicio AND idcentro = @centro AND serie = @serie AND numero = @numero AND tipo = @tipo AND numetiqueta = " & _
                "@numetiqueta), '')",
            "CREATE PROCEDURE  gestion_LeeEstadoDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@Tipo int = 0,@Estado " & _
                "int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo = 1 SET @Estado = ISNULL((SELECT estado FROM presupuestoventas WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF @Tipo = 2 SET @Estado = ISNULL((SELECT estado FROM " & _
                "pedidoventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF @Tipo = 3 SET @Estado = " & _
                "ISNULL((SELECT estado FROM albaranventas WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF " & _
                "@Tipo = 4 SET @Estado = ISNULL((SELECT estado FROM factura WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = " & _
                "@Numero), 0) ELSE IF @Tipo = 5 SET @Estado = ISNULL((SELECT estado FROM facturar WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero), 0) ELSE IF @Tipo = 6 SET @Estado = ISNULL((SELECT estado FROM tickets WHERE ejercicio = @Ejercicio AND idcentro = " & _
                "@Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF @Tipo = 7 SET @Estado = ISNULL((SELECT estado FROM pedidocompras WHERE ejercicio = " & _
                "@Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF @Tipo = 8 SET @Estado = ISNULL((SELECT estado FROM " & _
                "albarancompras WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0) ELSE IF @Tipo = 9 SET @Estado = " & _
                "ISNULL((SELECT estado FROM facturac WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie AND numero = @Numero), 0)",
            "CREATE PROCEDURE  gestion_LeeNombreIncidencia(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM tipoincidencia WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeNombreTipoDocumento(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT MIN(descripcion) FROM contador WHERE tipo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeTipoDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Tipo int = 0,@TipoIva bit = false OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @TipoIva = ISNULL((SELECT oficial FROM contador WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND tipo = @Tipo), 0)",
            "CREATE PROCEDURE  gestion_NuevoEstado(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO estado (descripcion) VALUES " & _
                "(@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoTipoIncidencia(@Descripcion nvarchar(250) = '',@Visible bit = false,@OT bit = false) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO tipoincidencia (descripcion,visible,ot) VALUES (@Descripcion,@Visible,@OT) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaAgenciat(@idcodigo int = 0,@nombre nvarchar(250) = '',@pcontacto nvarchar(250) = '',@direccion nvarchar(250) = ''," & _
                "@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@codpostal nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email " & _
                "nvarchar(250) = '',@movil nvarchar(250) = '',@observaciones nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE agenciat SET nombre=@nombre," & _
                "pcontacto=@pcontacto,direccion=@direccion,poblacion=@poblacion,provincia=@provincia,codpostal=@codpostal,telefono=@telefono,fax=@fax,email=@email," & _
                "movil=@movil,observaciones=@observaciones WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaAgenciat(@nombre nvarchar(250) = '',@pcontacto nvarchar(250) = '',@direccion nvarchar(250) = '',@poblacion " & _
                "nvarchar(250) = '',@provincia nvarchar(250) = '',@codpostal nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email " & _
                "nvarchar(250) = '',@movil nvarchar(250) = '',@observaciones nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO agenciat (nombre," & _
                "pcontacto,direccion,poblacion,provincia,codpostal,telefono,fax,email,movil,observaciones) VALUES (@nombre,@pcontacto,@direccion,@poblacion,@provincia," & _
                "@codpostal,@telefono,@fax,@email,@movil,@observaciones) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreAgenciat(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT nombre FROM agenciat WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoBanco(@nombre nvarchar(250) = '',@direccion nvarchar(250) = '',@poblacion nvarchar(250) = '',@codpostal nvarchar(250) " & _
                "= '',@provincia nvarchar(250) = '',@director nvarchar(250) = '',@pcontacto nvarchar(250) = '',@Sucursal nvarchar(250) = '',@observaciones " & _
                "nvarchar(1000) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@entidad nvarchar(250) = '',@oficina nvarchar(250) = '',@dc nvarchar(250) = " & _
                "'',@cuenta nvarchar(250) = '',@ctacontable nvarchar(250) = '',@ctaahorro nvarchar(250) = '',@ctariesgo nvarchar(250) = '',@ctadescuento nvarchar(250) " & _
                "= '',@ctapagares nvarchar(250) = '',@ctagastos nvarchar(250) = '',@riesgo money = 0,@consumido money = 0,@diasdemora int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO bancos (nombre,direccion,poblacion,codpostal,provincia,director,pcontacto,sucursal,observaciones,telefono,fax,entidad,oficina," & _
                "dc,cuenta,ctacontable,ctaahorro,ctariesgo,ctadescuento,ctapagares,ctagastos,riesgo,consumido,diasdemora) VALUES (@nombre,@direccion,@poblacion," & _
                "@codpostal,@provincia,@director,@pcontacto,@Sucursal,@observaciones,@telefono,@fax,@entidad,@oficina,@dc,@cuenta,@ctacontable,@ctaahorro,@ctariesgo," & _
                "@ctadescuento,@ctapagares,@ctagastos,@riesgo,@consumido,@diasdemora) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreBanco(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT nombre FROM bancos WHERE idbanco = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoCP(@codigo int = 0,@destino int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO cp (codigo,destino) VALUES (@codigo," & _
                "@destino) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCP(@codigo int = 0,@destino int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cp SET destino=@destino WHERE codigo " & _
                "= @codigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeCP(@Codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(destino) FROM cp WHERE codigo = @Codigo)," & _
                " 0)",
            "CREATE PROCEDURE  gestion_NuevoCentro(@Descripcion nvarchar(250) = '',@Direccion nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Provincia " & _
                "nvarchar(250) = '',@Pais nvarchar(250) = '',@Cp nvarchar(250) = '',@Telefono nvarchar(250) = '',@Fax nvarchar(250) = '',@Observaciones nvarchar(1000) " & _
                "= '',@idalmacen int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO centro (descripcion,direccion,poblacion,provincia,pais,cp,telefono,fax," & _
                "observaciones,idalmacen) VALUES (@Descripcion,@Direccion,@Poblacion,@Provincia,@Pais,@Cp,@Telefono,@Fax,@Observaciones,@idalmacen) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreCentro(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM centro WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoDestino(@destino int = 0,@producto int = 0,@servicio int = 0,@descripcion nvarchar(250) = '',@zonacarga nvarchar(250) " & _
                "= '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO destino (destino,producto,servicio,descripcion,zonacarga) VALUES (@destino,@producto,@servicio," & _
                "@descripcion,@zonacarga) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaDestino(@destino int = 0,@producto int = 0,@servicio int = 0,@descripcion nvarchar(250) = '',@zonacarga " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE destino SET producto=@producto,servicio=@servicio,descripcion=@descripcion," & _
                "zonacarga=@zonacarga WHERE destino = @destino RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDestino(@Codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM destino WHERE destino = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreDestino(@Codigo int = 0,@descripcion nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @descripcion " & _
                "= ISNULL((SELECT MIN(descripcion) FROM destino WHERE destino = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoFpago(@descripcion nvarchar(250) = '',@dia1 int = 0,@dia2 int = 0,@dia3 int = 0,@dia4 int = 0,@dia5 int = 0,@plaso1 " & _
                "float = 0,@plaso2 float = 0,@plaso3 float = 0,@plaso4 float = 0,@plaso5 float = 0,@conta bit = false,@reci bit = false,@vari bit = false,@dtop float " & _
                "= 0,@tip nvarchar(250) = '',@nrecibo int = 0,@separa int = 0,@recar float = 0,@datban bit = false,@previsi bit = false,@observa nvarchar(1000) = ''," & _
                "@ruta nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO fpago (descripcion,dia1,dia2,dia3,dia4,dia5,plaso1,plaso2,plaso3,plaso4," & _
                "plaso5,conta,reci,vari,dtop,tip,nrecibo,separa,recar,datban,previsi,observa,ruta) VALUES (@descripcion,@dia1,@dia2,@dia3,@dia4,@dia5,@plaso1,@plaso2," & _
                "@plaso3,@plaso4,@plaso5,@conta,@reci,@vari,@dtop,@tip,@nrecibo,@separa,@recar,@datban,@previsi,@observa,@ruta) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ExisteFPago(@Codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM fpago WHERE idfpago = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeFPago(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = ISNULL((SELECT " & _
                "descripcion FROM fpago WHERE idfpago = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoImpresora(@tipodocumento int = 0,@documento nvarchar(250) = '',@impresora nvarchar(250) = '',@idusuario int = 0," & _
                "@copias int = 0,@puesto nvarchar(250) = '',@seleccionar bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO impresora (tipodocumento,documento," & _
                "impresora,idusuario,copias,puesto,seleccionar) VALUES (@tipodocumento,@documento,@impresora,@idusuario,@copias,@puesto,@seleccionar) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaImpresora(@tipodocumento int = 0,@documento nvarchar(250) = '',@impresora nvarchar(250) = '',@idusuario int = 0," & _
                "@copias int = 0,@puesto nvarchar(250) = '',@seleccionar bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE impresora SET documento=@documento," & _
                "impresora=@impresora,copias=@copias,seleccionar=@seleccionar WHERE tipodocumento = @tipodocumento AND idusuario = @idusuario AND puesto = @puesto " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoPais(@Descripcion nvarchar(250) = '',@pathimagen nvarchar(250) = '',@cambio money = 0,@simbolo nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO pais (descripcion,pathimagen,cambio,simbolo) VALUES (@Descripcion,@pathimagen,@cambio,@simbolo) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaPais(@codigo int = 0,@Descripcion nvarchar(250) = '',@pathimagen nvarchar(250) = '',@cambio money = 0,@simbolo " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE pais SET descripcion=@Descripcion,pathimagen=@pathimagen,cambio=@cambio,simbolo=@simbolo " & _
                "WHERE idcodigo = @codigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeNombrePais(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM pais WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeRutaPais(@Codigo int = 0,@Ruta nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Ruta = ISNULL((SELECT " & _
                "pathimagen FROM pais WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoRuta(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO ruta (descripcion) VALUES " & _
                "(@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreRuta(@codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM ruta WHERE idcodigo = @codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoZona(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO zona (descripcion) VALUES " & _
                "(@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreZona(@codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM zona WHERE idcodigo = @codigo), '')",
            "CREATE PROCEDURE  gestion_NuevoTipoDescuento(@descripcion nvarchar(250) = '',@Dto float = 0,@Detalle bit = false) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO tipodescuento (descripcion,dto,detalle) VALUES (@descripcion,@Dto,@Detalle) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoTrabajador(@nombre nvarchar(250) = '',@direccion nvarchar(250) = '',@poblacion nvarchar(250) = '',@cp nvarchar(250) = " & _
                "'',@provincia nvarchar(250) = '',@telefono nvarchar(250) = '',@movil nvarchar(250) = '',@cif nvarchar(250) = '',@nss nvarchar(250) = '',@fnacimiento " & _
                "datetime = '1900-01-01',@estadocivil int = 0,@hijos int = 0,@carnetconducir bit = false,@fechacarne datetime = '1900-01-01',@tipocarnre nvarchar(250) " & _
                "= '',@contrato nvarchar(250) = '',@falta datetime = '1900-01-01',@fbaja datetime = '1900-01-01',@nomina money = 0,@extras int = 0,@imprteextra money " & _
                "= 0,@retenciones money = 0,@ss money = 0,@vestuario bit = false,@descripcionvesturario nvarchar(250) = '',@estudio nvarchar(250) = '',@curso " & _
                "nvarchar(250) = '',@observaciones nvarchar(1000) = '',@importehora money = 0,@fechacontrato datetime = '1900-01-01',@duracioncontrato int = 0,@idpais " & _
                "int = 0,@idpuertoenrole int = 0,@fecenrole datetime = '1900-01-01',@idpuertodesenrole int = 0,@fecdesenrole datetime = '1900-01-01',@cermedicoaptitud " & _
                "datetime = '1900-01-01',@idcermedico int = 0,@fecmedcadu datetime = '1900-01-01',@cargo int = 0,@nim nvarchar(250) = '',@naf nvarchar(250) = '',@ed " & _
                "int = 0,@folio nvarchar(250) = '',@idtitulo int = 0,@numdoc nvarchar(250) = '',@imagen nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO trabajador (nombre,direccion,poblacion,cp,provincia,telefono,movil,cif,nss,fnacimiento,estadocivil,hijos,carnetconducir,fechacarne,tipocarnre," & _
                "contrato,falta,fbaja,nomina,extras,imprteextra,retenciones,ss,vestuario,descripcionvesturario,estudio,curso,observaciones,importehora,fechacontrato," & _
                "duracioncontrato,idpais,idpuertoenrole,fecenrole,idpuertodesenrole,fecdesenrole,cermedicoaptitud,idcermedico,fecmedcadu,cargo,nim,naf,ed,folio," & _
                "idtitulo,numdoc,imagen) VALUES (@nombre,@direccion,@poblacion,@cp,@provincia,@telefono,@movil,@cif,@nss,@fnacimiento,@estadocivil,@hijos," & _
                "@carnetconducir,@fechacarne,@tipocarnre,@contrato,@falta,@fbaja,@nomina,@extras,@imprteextra,@retenciones,@ss,@vestuario,@descripcionvesturario," & _
                "@estudio,@curso,@observaciones,@importehora,@fechacontrato,@duracioncontrato,@idpais,@idpuertoenrole,@fecenrole,@idpuertodesenrole,@fecdesenrole," & _
                "@cermedicoaptitud,@idcermedico,@fecmedcadu,@cargo,@nim,@naf,@ed,@folio,@idtitulo,@numdoc,@imagen) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaTrabajador(@idcodigo int = 0,@nombre nvarchar(250) = '',@direccion nvarchar(250) = '',@poblacion nvarchar(250) = " & _
                "'',@cp nvarchar(250) = '',@provincia nvarchar(250) = '',@telefono nvarchar(250) = '',@movil nvarchar(250) = '',@cif nvarchar(250) = '',@nss " & _
                "nvarchar(250) = '',@fnacimiento datetime = '1900-01-01',@estadocivil int = 0,@hijos int = 0,@carnetconducir bit = false,@fechacarne datetime = " & _
                "'1900-01-01',@tipocarnre nvarchar(250) = '',@contrato nvarchar(250) = '',@falta datetime = '1900-01-01',@fbaja datetime = '1900-01-01',@nomina money " & _
                "= 0,@extras int = 0,@imprteextra money = 0,@retenciones money = 0,@ss money = 0,@vestuario bit = false,@descripcionvesturario nvarchar(250) = ''," & _
                "@estudio nvarchar(250) = '',@curso nvarchar(250) = '',@observaciones nvarchar(1000) = '',@importehora money = 0,@fechacontrato datetime = " & _
                "'1900-01-01',@duracioncontrato int = 0,@idpais int = 0,@idpuertoenrole int = 0,@fecenrole datetime = '1900-01-01',@idpuertodesenrole int = 0," & _
                "@fecdesenrole datetime = '1900-01-01',@cermedicoaptitud datetime = '1900-01-01',@idcermedico int = 0,@fecmedcadu datetime = '1900-01-01',@cargo int = " & _
                "0,@nim nvarchar(250) = '',@naf nvarchar(250) = '',@ed int = 0,@folio nvarchar(250) = '',@idtitulo int = 0,@numdoc nvarchar(250) = '',@imagen " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE trabajador SET nombre=@nombre,direccion=@direccion,poblacion=@poblacion,cp=@cp," & _
                "provincia=@provincia,telefono=@telefono,movil=@movil,cif=@cif,nss=@nss,fnacimiento=@fnacimiento,estadocivil=@estadocivil,hijos=@hijos," & _
                "carnetconducir=@carnetconducir,fechacarne=@fechacarne,tipocarnre=@tipocarnre,contrato=@contrato,falta=@falta,fbaja=@fbaja,nomina=@nomina," & _
                "extras=@extras,imprteextra=@imprteextra,retenciones=@retenciones,ss=@ss,vestuario=@vestuario,descripcionvesturario=@descripcionvesturario," & _
                "estudio=@estudio,curso=@curso,observaciones=@observaciones,importehora=@importehora,fechacontrato=@fechacontrato,duracioncontrato=@duracioncontrato," & _
                "idpais=@idpais,idpuertoenrole=@idpuertoenrole,fecenrole=@fecenrole,idpuertodesenrole=@idpuertodesenrole,fecdesenrole=@fecdesenrole," & _
                "cermedicoaptitud=@cermedicoaptitud,idcermedico=@idcermedico,fecmedcadu=@fecmedcadu,cargo=@cargo,nim=@nim,naf=@naf,ed=@ed,folio=@folio," & _
                "idtitulo=@idtitulo,numdoc=@numdoc,imagen=@imagen WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeImagenTrabajador(@Codigo int = 0,@Imagen nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Imagen = " & _
                "ISNULL((SELECT imagen FROM agente WHERE idagente = @Codigo), '')",
            "CREATE PROCEDURE  gestion_LeeTrabajador(@Password nvarchar(250) = '',@Codigo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Codigo = " & _
                "ISNULL((SELECT MIN(idagente) FROM agente WHERE password = @Password), 0)",
            "CREATE PROCEDURE  gestion_LeeGrupoTrabajador(@idUsuario int = 0,@idgrupo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @idgrupo = " & _
                "ISNULL((SELECT tipo FROM agente WHERE idagente = @idUsuario), 0)",
            "CREATE PROCEDURE  gestion_NuevoEjercicio(@Ejercicio int = 0,@NombreFiscal nvarchar(250) = '',@NombreComercial nvarchar(250) = '',@Direccion " & _
                "nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Codpostal nvarchar(250) = '',@Provincia nvarchar(250) = '',@Telefono nvarchar(250) = '',@Cif " & _
                "nvarchar(250) = '',@Fax nvarchar(250) = '',@Falta datetime = '1900-01-01',@Fbaja datetime = '1900-01-01',@Directorio nvarchar(250) = '',@Numero " & _
                "nvarchar(250) = '',@Escalera nvarchar(250) = '',@Piso nvarchar(250) = '',@Puerta nvarchar(250) = '',@Iddelegacion int = 0,@Idadministracion int = 0," & _
                "@Idcnae int = 0,@Idiae int = 0,@Actividad nvarchar(250) = '',@Fmini datetime = '1900-01-01',@Fmax datetime = '1900-01-01',@Ndigiconta int = 0," & _
                "@Ndigiarti int = 0,@Modpedido nvarchar(250) = '',@Modalbaran nvarchar(250) = '',@Modfactu nvarchar(250) = '',@Modticket nvarchar(250) = '',@Ctaportes " & _
                "nvarchar(250) = '',@Ctagastosfinancieros nvarchar(250) = '',@Ctasuplidos nvarchar(250) = '',@Ctappc nvarchar(250) = '',@Ctadtoc nvarchar(250) = ''," & _
                "@Ctapverc nvarchar(250) = '',@Ctapverv nvarchar(250) = '',@Email nvarchar(250) = '',@Web nvarchar(250) = '',@Ctapp nvarchar(250) = '',@Ctadto " & _
                "nvarchar(250) = '',@Ctagaba nvarchar(250) = '',@Ctaefpa nvarchar(250) = '',@Ctaefco nvarchar(250) = '',@Moneda int = 0,@Ctadifpos nvarchar(250) = ''," & _
                "@Ctadifneg nvarchar(250) = '',@Entrada numeric(18,2) = 0,@Ultsalida numeric(18,2) = 0,@Precss numeric(18,2) = 0,@Ultentra numeric(18,2) = 0,@Primov " & _
                "numeric(18,2) = 0,@Fondo nvarchar(250) = '',@Decimales int = 0,@Idcentro int = 0,@idadministrador int = 0,@Flimite datetime = '1900-01-01',@Modabono " & _
                "nvarchar(250) = '',@Logo nvarchar(250) = '',@Ivarepercutido0 float = 0,@Ctarepercutido0 nvarchar(250) = '',@Ivasoportado0 float = 0,@Ctasoportado0 " & _
                "nvarchar(250) = '',@Recargo0 float = 0,@Ctarecargo0 nvarchar(250) = '',@Retenciones0 float = 0,@Ctaretenciones0 nvarchar(250) = '',@Ivarepercutido1 " & _
                "float = 0,@Ctarepercutido1 nvarchar(250) = '',@Ivasoportado1 float = 0,@Ctasoportado1 nvarchar(250) = '',@Recargo1 float = 0,@Ctarecargo1 " & _
                "nvarchar(250) = '',@Retenciones1 float = 0,@Ctaretenciones1 nvarchar(250) = '',@Ivarepercutido2 float = 0,@Ctarepercutido2 nvarchar(250) = ''," & _
                "@Ivasoportado2 float = 0,@Ctasoportado2 nvarchar(250) = '',@Recargo2 float = 0,@Ctarecargo2 nvarchar(250) = '',@Retenciones2 float = 0," & _
                "@Ctaretenciones2 nvarchar(250) = '',@Ivarepercutido3 float = 0,@Ctarepercutido3 nvarchar(250) = '',@Ivasoportado3 float = 0,@Ctasoportado3 " & _
                "nvarchar(250) = '',@Recargo3 float = 0,@Ctarecargo3 nvarchar(250) = '',@Retenciones3 float = 0,@Ctaretenciones3 nvarchar(250) = '',@Ivarepercutido4 " & _
                "float = 0,@Ctarepercutido4 nvarchar(250) = '',@Ivasoportado4 float = 0,@Ctasoportado4 nvarchar(250) = '',@Recargo4 float = 0,@Ctarecargo4 " & _
                "nvarchar(250) = '',@Retenciones4 float = 0,@Ctaretenciones4 nvarchar(250) = '',@Ctaimportacion nvarchar(250) = '',@Ctaexportacion nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO ejercicio (ejercicio,nombrefiscal,nombrecomercial,direccion,poblacion,codpostal,provincia,telefono,cif," & _
                "fax,falta,fbaja,directorio,numero,escalera,piso,puerta,iddelegacion,idadministracion,idcnae,idiae,actividad,fmini,fmax,ndigiconta,ndigiarti,modpedido," & _
                "modalbaran,modfactu,modticket,ctaportes,ctagastosfinancieros,ctasuplidos,ctappc,ctadtoc,ctapverc,ctapverv,email,web,ctapp,ctadto,ctagaba,ctaefpa," & _
                "ctaefco,moneda,ctadifpos,ctadifneg,entrada,ultsalida,precss,ultentra,primov,fondo,decimales,idcentro,idadministrador,flimite,modabono,logo," & _
                "ivarepercutido0,ctarepercutido0,ivasoportado0,ctasoportado0,recargo0,ctarecargo0,retenciones0,ctaretenciones0,ivarepercutido1,ctarepercutido1," & _
                "ivasoportado1,ctasoportado1,recargo1,ctarecargo1,retenciones1,ctaretenciones1,ivarepercutido2,ctarepercutido2,ivasoportado2,ctasoportado2,recargo2," & _
                "ctarecargo2,retenciones2,ctaretenciones2,ivarepercutido3,ctarepercutido3,ivasoportado3,ctasoportado3,recargo3,ctarecargo3,retenciones3," & _
                "ctaretenciones3,ivarepercutido4,ctarepercutido4,ivasoportado4,ctasoportado4,recargo4,ctarecargo4,retenciones4,ctaretenciones4,ctaimportacion," & _
                "ctaexportacion) VALUES (@Ejercicio,@NombreFiscal,@NombreComercial,@Direccion,@Poblacion,@Codpostal,@Provincia,@Telefono,@Cif,@Fax,@Falta,@Fbaja," & _
                "@Directorio,@Numero,@Escalera,@Piso,@Puerta,@Iddelegacion,@Idadministracion,@Idcnae,@Idiae,@Actividad,@Fmini,@Fmax,@Ndigiconta,@Ndigiarti,@Modpedido," & _
                "@Modalbaran,@Modfactu,@Modticket,@Ctaportes,@Ctagastosfinancieros,@Ctasuplidos,@Ctappc,@Ctadtoc,@Ctapverc,@Ctapverv,@Email,@Web,@Ctapp,@Ctadto," & _
                "@Ctagaba,@Ctaefpa,@Ctaefco,@Moneda,@Ctadifpos,@Ctadifneg,@Entrada,@Ultsalida,@Precss,@Ultentra,@Primov,@Fondo,@Decimales,@Idcentro,@idadministrador," & _
                "@Flimite,@Modabono,@Logo,@Ivarepercutido0,@Ctarepercutido0,@Ivasoportado0,@Ctasoportado0,@Recargo0,@Ctarecargo0,@Retenciones0,@Ctaretenciones0," & _
                "@Ivarepercutido1,@Ctarepercutido1,@Ivasoportado1,@Ctasoportado1,@Recargo1,@Ctarecargo1,@Retenciones1,@Ctaretenciones1,@Ivarepercutido2," & _
                "@Ctarepercutido2,@Ivasoportado2,@Ctasoportado2,@Recargo2,@Ctarecargo2,@Retenciones2,@Ctaretenciones2,@Ivarepercutido3,@Ctarepercutido3,@Ivasoportado3," & _
                "@Ctasoportado3,@Recargo3,@Ctarecargo3,@Retenciones3,@Ctaretenciones3,@Ivarepercutido4,@Ctarepercutido4,@Ivasoportado4,@Ctasoportado4,@Recargo4," & _
                "@Ctarecargo4,@Retenciones4,@Ctaretenciones4,@Ctaimportacion,@Ctaexportacion) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEjercicio(@Ejercicio int = 0,@NombreFiscal nvarchar(250) = '',@NombreComercial nvarchar(250) = '',@Direccion " & _
                "nvarchar(250) = '',@Poblacion nvarchar(250) = '',@Codpostal nvarchar(250) = '',@Provincia nvarchar(250) = '',@Telefono nvarchar(250) = '',@Cif " & _
                "nvarchar(250) = '',@Fax nvarchar(250) = '',@Falta datetime = '1900-01-01',@Fbaja datetime = '1900-01-01',@Directorio nvarchar(250) = '',@Numero " & _
                "nvarchar(250) = '',@Escalera nvarchar(250) = '',@Piso nvarchar(250) = '',@Puerta nvarchar(250) = '',@Iddelegacion int = 0,@Idadministracion int = 0," & _
                "@Idcnae int = 0,@Idiae int = 0,@Actividad nvarchar(250) = '',@Fmini datetime = '1900-01-01',@Fmax datetime = '1900-01-01',@Ndigiconta int = 0," & _
                "@Ndigiarti int = 0,@Modpedido nvarchar(250) = '',@Modalbaran nvarchar(250) = '',@Modfactu nvarchar(250) = '',@Modticket nvarchar(250) = '',@Ctaportes " & _
                "nvarchar(250) = '',@Ctagastosfinancieros nvarchar(250) = '',@Ctasuplidos nvarchar(250) = '',@Ctappc nvarchar(250) = '',@Ctadtoc nvarchar(250) = ''," & _
                "@Ctapverc nvarchar(250) = '',@Ctapverv nvarchar(250) = '',@Email nvarchar(250) = '',@Web nvarchar(250) = '',@Ctapp nvarchar(250) = '',@Ctadto " & _
                "nvarchar(250) = '',@Ctagaba nvarchar(250) = '',@Ctaefpa nvarchar(250) = '',@Ctaefco nvarchar(250) = '',@Moneda int = 0,@Ctadifpos nvarchar(250) = ''," & _
                "@Ctadifneg nvarchar(250) = '',@Entrada numeric(18,2) = 0,@Ultsalida numeric(18,2) = 0,@Precss numeric(18,2) = 0,@Ultentra numeric(18,2) = 0,@Primov " & _
                "numeric(18,2) = 0,@Fondo nvarchar(250) = '',@Decimales int = 0,@Idcentro int = 0,@idadministrador int = 0,@Flimite datetime = '1900-01-01',@Modabono " & _
                "nvarchar(250) = '',@Logo nvarchar(250) = '',@Ivarepercutido0 float = 0,@Ctarepercutido0 nvarchar(250) = '',@Ivasoportado0 float = 0,@Ctasoportado0 " & _
                "nvarchar(250) = '',@Recargo0 float = 0,@Ctarecargo0 nvarchar(250) = '',@Retenciones0 float = 0,@Ctaretenciones0 nvarchar(250) = '',@Ivarepercutido1 " & _
                "float = 0,@Ctarepercutido1 nvarchar(250) = '',@Ivasoportado1 float = 0,@Ctasoportado1 nvarchar(250) = '',@Recargo1 float = 0,@Ctarecargo1 " & _
                "nvarchar(250) = '',@Retenciones1 float = 0,@Ctaretenciones1 nvarchar(250) = '',@Ivarepercutido2 float = 0,@Ctarepercutido2 nvarchar(250) = ''," & _
                "@Ivasoportado2 float = 0,@Ctasoportado2 nvarchar(250) = '',@Recargo2 float = 0,@Ctarecargo2 nvarchar(250) = '',@Retenciones2 float = 0," & _
                "@Ctaretenciones2 nvarchar(250) = '',@Ivarepercutido3 float = 0,@Ctarepercutido3 nvarchar(250) = '',@Ivasoportado3 float = 0,@Ctasoportado3 " & _
                "nvarchar(250) = '',@Recargo3 float = 0,@Ctarecargo3 nvarchar(250) = '',@Retenciones3 float = 0,@Ctaretenciones3 nvarchar(250) = '',@Ivarepercutido4 " & _
                "float = 0,@Ctarepercutido4 nvarchar(250) = '',@Ivasoportado4 float = 0,@Ctasoportado4 nvarchar(250) = '',@Recargo4 float = 0,@Ctarecargo4 " & _
                "nvarchar(250) = '',@Retenciones4 float = 0,@Ctaretenciones4 nvarchar(250) = '',@Ctaimportacion nvarchar(250) = '',@Ctaexportacion nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON UPDATE ejercicio SET nombrefiscal=@NombreFiscal,nombrecomercial=@NombreComercial,direccion=@Direccion," & _
                "poblacion=@Poblacion,codpostal=@Codpostal,provincia=@Provincia,telefono=@Telefono,cif=@Cif,fax=@Fax,falta=@Falta,fbaja=@Fbaja,directorio=@Directorio," & _
                "numero=@Numero,escalera=@Escalera,piso=@Piso,puerta=@Puerta,iddelegacion=@Iddelegacion,idadministracion=@Idadministracion,idcnae=@Idcnae,idiae=@Idiae," & _
                "actividad=@Actividad,fmini=@Fmini,fmax=@Fmax,ndigiconta=@Ndigiconta,ndigiarti=@Ndigiarti,modpedido=@Modpedido,modalbaran=@Modalbaran," & _
                "modfactu=@Modfactu,modticket=@Modticket,ctaportes=@Ctaportes,ctagastosfinancieros=@Ctagastosfinancieros,ctasuplidos=@Ctasuplidos,ctappc=@Ctappc," & _
                "ctadtoc=@Ctadtoc,ctapverc=@Ctapverc,ctapverv=@Ctapverv,email=@Email,web=@Web,ctapp=@Ctapp,ctadto=@Ctadto,ctagaba=@Ctagaba,ctaefpa=@Ctaefpa," & _
                "ctaefco=@Ctaefco,moneda=@Moneda,ctadifpos=@Ctadifpos,ctadifneg=@Ctadifneg,entrada=@Entrada,ultsalida=@Ultsalida,precss=@Precss,ultentra=@Ultentra," & _
                "primov=@Primov,fondo=@Fondo,decimales=@Decimales,idcentro=@Idcentro,idadministrador=@idadministrador,flimite=@Flimite,modabono=@Modabono,logo=@Logo," & _
                "ivarepercutido0=@Ivarepercutido0,ctarepercutido0=@Ctarepercutido0,ivasoportado0=@Ivasoportado0,ctasoportado0=@Ctasoportado0,recargo0=@Recargo0," & _
                "ctarecargo0=@Ctarecargo0,retenciones0=@Retenciones0,ctaretenciones0=@Ctaretenciones0,ivarepercutido1=@Ivarepercutido1," & _
                "ctarepercutido1=@Ctarepercutido1,ivasoportado1=@Ivasoportado1,ctasoportado1=@Ctasoportado1,recargo1=@Recargo1,ctarecargo1=@Ctarecargo1," & _
                "retenciones1=@Retenciones1,ctaretenciones1=@Ctaretenciones1,ivarepercutido2=@Ivarepercutido2,ctarepercutido2=@Ctarepercutido2," & _
                "ivasoportado2=@Ivasoportado2,ctasoportado2=@Ctasoportado2,recargo2=@Recargo2,ctarecargo2=@Ctarecargo2,retenciones2=@Retenciones2," & _
                "ctaretenciones2=@Ctaretenciones2,ivarepercutido3=@Ivarepercutido3,ctarepercutido3=@Ctarepercutido3,ivasoportado3=@Ivasoportado3," & _
                "ctasoportado3=@Ctasoportado3,recargo3=@Recargo3,ctarecargo3=@Ctarecargo3,retenciones3=@Retenciones3,ctaretenciones3=@Ctaretenciones3," & _
                "ivarepercutido4=@Ivarepercutido4,ctarepercutido4=@Ctarepercutido4,ivasoportado4=@Ivasoportado4,ctasoportado4=@Ctasoportado4,recargo4=@Recargo4," & _
                "ctarecargo4=@Ctarecargo4,retenciones4=@Retenciones4,ctaretenciones4=@Ctaretenciones4,ctaimportacion=@Ctaimportacion,ctaexportacion=@Ctaexportacion " & _
                "WHERE ejercicio = @Ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeEjercicio(@Ejercicio int = 0,@Centro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM ejercicio " & _
                "WHERE ejercicio = @Ejercicio AND idcentro = @Centro)",
            "CREATE PROCEDURE  gestion_LeeLonjitudCtaCEjercicio(@Ejercicio int = 0,@Centro int = 0,@Digitos int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Digitos = ISNULL((SELECT ndigiconta FROM ejercicio WHERE ejercicio = @Ejercicio AND idcentro = @Centro), 0)",
            "CREATE PROCEDURE  gestion_NuevoHabitacion(@idhabitacion nvarchar(250) = '',@ejercicio int = 0,@centro int = 0,@seriereserva char(4) = ''," & _
                "@numeroreserva numeric(18,0) = 0,@idtipo int = 0,@descripcion nvarchar(250) = '',@idestado int = 0,@idsituacion int = 0,@observaciones nvarchar(1000) " & _
                "= '',@extelefonica nvarchar(250) = '',@extelefonica2 nvarchar(250) = '',@pax int = 0,@maxpax int = 0,@idtemporada int = 0,@bano bit = false,@aire bit " & _
                "= false,@television bit = false,@satelite bit = false,@caja bit = false,@musica bit = false,@vistamar bit = false,@vistapiscina bit = false," & _
                "@vistainterior bit = false,@minibar bit = false,@calefaccion bit = false,@secador bit = false,@telefono bit = false,@video bit = false,@internet bit " & _
                "= false,@terraza bit = false,@salon bit = false,@jacuzi bit = false,@cambiocada int = 0,@caracteristicas nvarchar(1000) = '',@fumador bit = false," & _
                "@web bit = false,@idzona int = 0,@idplanta int = 0,@foto nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO habitacion (idhabitacion," & _
                "ejercicio,idcentro,seriereserva,numeroreserva,idtipo,descripcion,idestado,idsituacion,observaciones,extelefonica,extelefonica2,pax,maxpax,idtemporada," & _
                "bano,aire,television,satelite,caja,musica,vistamar,vistapiscina,vistainterior,minibar,calefaccion,secador,telefono,video,internet,terraza,salon," & _
                "jacuzi,cambiocada,caracteristicas,fumador,web,idzona,idplanta,foto) VALUES (@idhabitacion,@ejercicio,@centro,@seriereserva,@numeroreserva,@idtipo," & _
                "@descripcion,@idestado,@idsituacion,@observaciones,@extelefonica,@extelefonica2,@pax,@maxpax,@idtemporada,@bano,@aire,@television,@satelite,@caja," & _
                "@musica,@vistamar,@vistapiscina,@vistainterior,@minibar,@calefaccion,@secador,@telefono,@video,@internet,@terraza,@salon,@jacuzi,@cambiocada," & _
                "@caracteristicas,@fumador,@web,@idzona,@idplanta,@foto) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaHabitacionC(@idhabitacion nvarchar(250) = '',@ejercicio int = 0,@centro int = 0,@seriereserva char(4) = ''," & _
                "@numeroreserva numeric(18,0) = 0,@idtipo int = 0,@descripcion nvarchar(250) = '',@idestado int = 0,@idsituacion int = 0,@observaciones nvarchar(1000) " & _
                "= '',@extelefonica nvarchar(250) = '',@extelefonica2 nvarchar(250) = '',@pax int = 0,@maxpax int = 0,@idtemporada int = 0,@bano bit = false,@aire bit " & _
                "= false,@television bit = false,@satelite bit = false,@caja bit = false,@musica bit = false,@vistamar bit = false,@vistapiscina bit = false," & _
                "@vistainterior bit = false,@minibar bit = false,@calefaccion bit = false,@secador bit = false,@telefono bit = false,@video bit = false,@internet bit " & _
                "= false,@terraza bit = false,@salon bit = false,@jacuzi bit = false,@cambiocada int = 0,@caracteristicas nvarchar(1000) = '',@fumador bit = false," & _
                "@web bit = false,@idzona int = 0,@idplanta int = 0,@foto nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE habitacion SET " & _
                "ejercicio=@ejercicio,idcentro=@centro,seriereserva=@seriereserva,numeroreserva=@numeroreserva,idtipo=@idtipo,descripcion=@descripcion," & _
                "idestado=@idestado,idsituacion=@idsituacion,observaciones=@observaciones,extelefonica=@extelefonica,extelefonica2=@extelefonica2,pax=@pax," & _
                "maxpax=@maxpax,idtemporada=@idtemporada,bano=@bano,aire=@aire,television=@television,satelite=@satelite,caja=@caja,musica=@musica,vistamar=@vistamar," & _
                "vistapiscina=@vistapiscina,vistainterior=@vistainterior,minibar=@minibar,calefaccion=@calefaccion,secador=@secador,telefono=@telefono,video=@video," & _
                "internet=@internet,terraza=@terraza,salon=@salon,jacuzi=@jacuzi,cambiocada=@cambiocada,caracteristicas=@caracteristicas,fumador=@fumador,web=@web," & _
                "idzona=@idzona,idplanta=@idplanta,foto=@foto WHERE idhabitacion = @idhabitacion RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeePaxHabitacion(@Codigo int = 0,@Pax int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Pax = ISNULL((SELECT pax FROM " & _
                "habitacion WHERE idhabitacion = CAST(@Codigo AS nvarchar(250))), 0)",
            "CREATE PROCEDURE  gestion_NuevoTipoHabitacion(@descripcion nvarchar(250) = '',@abre nvarchar(250) = '',@pax int = 0,@maxpax int = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO tipohabitacion (descripcion,abre,pax,maxpax) VALUES (@descripcion,@abre,@pax,@maxpax) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_LeeNombreTipoHabitacion(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "ISNULL((SELECT descripcion FROM tipohabitacion WHERE idcodigo = @Codigo), '')",
            "CREATE PROCEDURE  gestion_ActualizaFotocopiadora(@idcodigo int = 0,@descripcion nvarchar(250) = '',@idarticulo nvarchar(250) = '',@nli int = 0," & _
                "@idcontrato int = 0,@conceptofactura nvarchar(250) = '',@observaciones nvarchar(1000) = '',@idestado int = 0,@idcomercial int = 0,@nserie " & _
                "nvarchar(250) = '',@idprivado nvarchar(250) = '',@idtipocontador int = 0,@idtipolectura int = 0,@fecanterior datetime = '1900-01-01',@lecanterior int " & _
                "= 0,@fecactual datetime = '1900-01-01',@lecactual int = 0,@copia int = 0,@copiaminima int = 0,@bonificacion float = 0,@precio money = 0,@dto float = " & _
                "0,@fecinstalacion datetime = '1900-01-01',@finiciocontrato datetime = '1900-01-01',@fincontrato datetime = '1900-01-01',@fingarantia datetime = " & _
                "'1900-01-01',@importeminimofac money = 0,@idmantenimiento int = 0,@fecultfac datetime = '1900-01-01',@idcliente int = 0,@ejercicio int = 0,@centro " & _
                "int = 0,@serie char(4) = '',@numero int = 0,@idproveedor int = 0,@ejercicioc int = 0,@centroc int = 0,@seriec char(4) = '',@numeroc int = 0," & _
                "@feccompra datetime = '1900-01-01',@facturacada int = 0,@copias bit = false,@consumibles bit = false,@piezas bit = false,@desplazamiento bit = false," & _
                "@horas bit = false,@dietas bit = false,@salida bit = false,@idtecnico int = 0,@kitcopias money = 0,@copiascontratadas int = 0,@visitas int = 0," & _
                "@imagen nvarchar(250) = '',@ean nvarchar(250) = '',@contadores int = 0,@preciocompra money = 0,@preciofijo money = 0,@idfpago int = 0,@costecopia " & _
                "money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE fotocopiadora SET descripcion=@descripcion,idarticulo=@idarticulo,nli=@nli,idcontrato=@idcontrato," & _
                "conceptofactura=@conceptofactura,observaciones=@observaciones,idestado=@idestado,idcomercial=@idcomercial,nserie=@nserie,idprivado=@idprivado," & _
                "idtipocontador=@idtipocontador,idtipolectura=@idtipolectura,fecanterior=@fecanterior,lecanterior=@lecanterior,fecactual=@fecactual," & _
                "lecactual=@lecactual,copia=@copia,copiaminima=@copiaminima,bonificacion=@bonificacion,precio=@precio,dto=@dto,fecinstalacion=@fecinstalacion," & _
                "finiciocontrato=@finiciocontrato,fincontrato=@fincontrato,fingarantia=@fingarantia,importeminimofac=@importeminimofac," & _
                "idmantenimiento=@idmantenimiento,fecultfac=@fecultfac,idcliente=@idcliente,ejercicio=@ejercicio,idcentro=@centro,serie=@serie,numero=@numero," & _
                "idproveedor=@idproveedor,ejercicioc=@ejercicioc,centroc=@centroc,seriec=@seriec,numeroc=@numeroc,feccompra=@feccompra,facturacada=@facturacada," & _
                "copias=@copias,consumibles=@consumibles,piezas=@piezas,desplazamiento=@desplazamiento,horas=@horas,dietas=@dietas,salida=@salida,idtecnico=@idtecnico," & _
                "kitcopias=@kitcopias,copiascontratadas=@copiascontratadas,visitas=@visitas,imagen=@imagen,ean=@ean,contadores=@contadores,preciocompra=@preciocompra," & _
                "preciofijo=@preciofijo,idfpago=@idfpago,costecopia=@costecopia WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaContadorFotocopia(@idcodigo int = 0,@descripcion nvarchar(250) = '',@idmaquina int = 0,@nli int = 0,@idcontrato " & _
                "int = 0,@conceptofactura nvarchar(250) = '',@observaciones nvarchar(1000) = '',@idestado int = 0,@idcomercial int = 0,@nserie nvarchar(250) = ''," & _
                "@idprivado nvarchar(250) = '',@idtipocontador int = 0,@idtipolectura int = 0,@fecanterior datetime = '1900-01-01',@lecanterior int = 0,@fecactual " & _
                "datetime = '1900-01-01',@lecactual int = 0,@copia int = 0,@copiaminima int = 0,@bonificacion float = 0,@precio money = 0,@dto float = 0," & _
                "@importeminimofac money = 0,@idmantenimiento int = 0,@fecultfac datetime = '1900-01-01',@idcliente int = 0,@kitcopias money = 0,@copiascontratadas " & _
                "int = 0,@visitas int = 0,@idfpago int = 0,@costecopia money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE contadorfotocopia SET " & _
                "descripcion=@descripcion,idmaquina=@idmaquina,nli=@nli,idcontrato=@idcontrato,conceptofactura=@conceptofactura,observaciones=@observaciones," & _
                "idestado=@idestado,idcomercial=@idcomercial,nserie=@nserie,idprivado=@idprivado,idtipocontador=@idtipocontador,idtipolectura=@idtipolectura," & _
                "fecanterior=@fecanterior,lecanterior=@lecanterior,fecactual=@fecactual,lecactual=@lecactual,copia=@copia,copiaminima=@copiaminima," & _
                "bonificacion=@bonificacion,precio=@precio,dto=@dto,importeminimofac=@importeminimofac,idmantenimiento=@idmantenimiento,fecultfac=@fecultfac," & _
                "idcliente=@idcliente,kitcopias=@kitcopias,copiascontratadas=@copiascontratadas,visitas=@visitas,idfpago=@idfpago,costecopia=@costecopia WHERE " & _
                "idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTipoContadorFotocopia(@idcodigo int = 0,@descripcion nvarchar(250) = '',@idmaquina int = 0,@nli int = 0," & _
                "@idcontrato int = 0,@conceptofactura nvarchar(250) = '',@observaciones nvarchar(1000) = '',@idestado int = 0,@idcomercial int = 0,@nserie " & _
                "nvarchar(250) = '',@idprivado nvarchar(250) = '',@idtipocontador int = 0,@idtipolectura int = 0,@fecanterior datetime = '1900-01-01',@lecanterior int " & _
                "= 0,@fecactual datetime = '1900-01-01',@lecactual int = 0,@copia int = 0,@copiaminima int = 0,@bonificacion float = 0,@precio money = 0,@dto float = " & _
                "0,@importeminimofac money = 0,@idmantenimiento int = 0,@fecultfac datetime = '1900-01-01',@idcliente int = 0,@kitcopias money = 0,@copiascontratadas " & _
                "int = 0,@visitas int = 0,@idfpago int = 0,@costecopia money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tipocontadorfotocopia SET " & _
                "descripcion=@descripcion,idmaquina=@idmaquina,nli=@nli,idcontrato=@idcontrato,conceptofactura=@conceptofactura,observaciones=@observaciones," & _
                "idestado=@idestado,idcomercial=@idcomercial,nserie=@nserie,idprivado=@idprivado,idtipocontador=@idtipocontador,idtipolectura=@idtipolectura," & _
                "fecanterior=@fecanterior,lecanterior=@lecanterior,fecactual=@fecactual,lecactual=@lecactual,copia=@copia,copiaminima=@copiaminima," & _
                "bonificacion=@bonificacion,precio=@precio,dto=@dto,importeminimofac=@importeminimofac,idmantenimiento=@idmantenimiento,fecultfac=@fecultfac," & _
                "idcliente=@idcliente,kitcopias=@kitcopias,copiascontratadas=@copiascontratadas,visitas=@visitas,idfpago=@idfpago,costecopia=@costecopia WHERE " & _
                "idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaLecturaContadorFotocopia(@idcodigo int = 0,@feclectura datetime = '1900-01-01',@nli int = 0,@idmaquina int = 0," & _
                "@idcontador int = 0,@lectura int = 0,@bonificacion float = 0,@dto float = 0,@precio money = 0,@inicial bit = false,@idtpolectura int = 0,@toner bit = " & _
                "false,@preciotoner money = 0,@facturado bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO lecturacontadorfotocopia (idcodigo,feclectura,nli," & _
                "idmaquina,idcontador,lectura,bonificacion,dto,precio,inicial,idtpolectura,toner,preciotoner,facturado) VALUES (@idcodigo,@feclectura,@nli,@idmaquina," & _
                "@idcontador,@lectura,@bonificacion,@dto,@precio,@inicial,@idtpolectura,@toner,@preciotoner,@facturado) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLecturaContadorFotocopia(@idcodigo int = 0,@feclectura datetime = '1900-01-01',@nli int = 0,@idmaquina int = 0," & _
                "@idcontador int = 0,@lectura int = 0,@bonificacion float = 0,@dto float = 0,@precio money = 0,@inicial bit = false,@idtpolectura int = 0,@toner bit = " & _
                "false,@preciotoner money = 0,@facturado bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE lecturacontadorfotocopia SET feclectura=@feclectura," & _
                "idmaquina=@idmaquina,idcontador=@idcontador,lectura=@lectura,bonificacion=@bonificacion,dto=@dto,precio=@precio,inicial=@inicial," & _
                "idtpolectura=@idtpolectura,toner=@toner,preciotoner=@preciotoner,facturado=@facturado WHERE idcodigo = @idcodigo AND nli = @nli RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_MarcaLecturaFacturado(@idcodigo int = 0,@facturado bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "lecturacontadorfotocopia SET facturado = @facturado WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraFotocopiadora(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM fotocopiadora WHERE idcodigo = " & _
                "@idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraContadorFotocopia(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM contadorfotocopia WHERE idcodigo = " & _
                "@idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTipoContadorFotocopias(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tipocontadorfotocopia WHERE " & _
                "idcodigo = @idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLecturaContadorFotocopia(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM lecturacontadorfotocopia " & _
                "WHERE idcodigo = @idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoVehiculo(@falta datetime = '1900-01-01',@idmarca int = 0,@idcolor int = 0,@bastidor nvarchar(250) = '',@modelo " & _
                "nvarchar(250) = '',@idtipovehiculo int = 0,@tara float = 0,@pma float = 0,@idseguro int = 0,@claseseguro nvarchar(250) = '',@numpoliza nvarchar(250) " & _
                "= '',@obs nvarchar(1000) = '',@motor nvarchar(250) = '',@ano int = 0,@idconbustible int = 0,@imagen nvarchar(250) = '',@idcliente int = 0,@fecitv " & _
                "datetime = '1900-01-01',@fecproxitv datetime = '1900-01-01',@matricula nvarchar(250) = '',@potencia nvarchar(250) = '',@cartaverde nvarchar(250) = ''," & _
                "@km int = 0,@fecultima datetime = '1900-01-01') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO vehiculo (falta,idmarca,idcolor,bastidor,modelo," & _
                "idtipovehiculo,tara,pma,idseguro,claseseguro,numpoliza,obs,motor,ano,idconbustible,imagen,idcliente,fecitv,fecproxitv,matricula,potencia,cartaverde," & _
                "km,fecultima) VALUES (@falta,@idmarca,@idcolor,@bastidor,@modelo,@idtipovehiculo,@tara,@pma,@idseguro,@claseseguro,@numpoliza,@obs,@motor,@ano," & _
                "@idconbustible,@imagen,@idcliente,@fecitv,@fecproxitv,@matricula,@potencia,@cartaverde,@km,@fecultima) RETURN SCOPE_IDENTITY()"
        }
    End Function
End Class
