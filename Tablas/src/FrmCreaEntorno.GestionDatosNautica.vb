Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The marina and nautical procedures that Zalrera.Datos calls (Crea, Modifica, Borra, Existe), one
    ''' statement each. Entities with an identity idcodigo (amarre, reservaamarre, pantalan, estanteria, hueco, tipoamarre,
    ''' tiposamarres, charter, paxcharter, convocatoria, practica, tasa, embarcacion, costeembarcacion, datosseguridad,
    ''' titulos, valoracion, cambiocla, itb, titulo, certificado, entidadinspeccion, indicativo, plazo, capitania,
    ''' equiposeguridad, marcamotor, puerto, zonanavegacion): gestion_Nuevo*/Nueva* insert every parameter in its column and
    ''' return the new idcodigo; the others (bookingamarre, booking, diaamarre, diacharter, tarifaamarre, tarifacharter,
    ''' ventasmes, lineapractica, expediente, solicitud, matriculacion, clasificacion, cambiomotor, cambionombre) return the
    ''' rows inserted. gestion_Actualiza* overwrite the row found by its key (@Registro, @Codigo and @idcodigo are idcodigo;
    ''' @Idcentro / @centro go to idcentro) and return the rows updated; gestion_Borra* delete by key and return the rows deleted.
    ''' Other keys: diaamarre by fecha and tipoamarre (deleted by ejercicio and tipoamarre); tarifaamarre and tarifacharter by
    ''' idcodigo and ejercicio (deleted by ejercicio); hueco by tipoestanteria, tipocontenedor, codestanteria and referencia;
    ''' ventasmes by ejercicio; alumno by idalumno; lineapractica by idcurso and idpractica (deleted by referencia and idpractica).
    ''' gestion_BorraReservaAmarre: a mooring reservation and the days booked for it (bookingamarre.reserva).
    ''' gestion_BorraBooking: the days booked for a charter reservation. gestion_BorraDiasCharter: the charter days of boat
    ''' @Barco, or, without a boat, of year @ejercicio.
    ''' gestion_CopiaTarifaAmarre / CopiaTarifaCharter: copy the tariffs of year @EjercicioOrigen and mooring (refamarre) or boat
    ''' (idbarco) to the destination year and mooring or boat; return the rows copied.
    ''' gestion_ActualizaPreciosDiaCharter / ActualizaEstadoDiaCharter: the season and prices, or the state, of boat @Barco on one
    ''' day (diacharter.idbarco, estado); the day is added when the boat has none yet. gestion_LeeEstadoDiaCharter reads that
    ''' state; gestion_LeeEstadoCharter the state (idestado) of charter @Reserva.
    ''' gestion_LeeDiaAmarre / LeeDiaCharter / LeeEjercicioVentasMes / LeeEstanteria / LeeDocumentoExpediente /
    ''' LeeDocumentoMatriculacion / LeeEmbarcacionSolicitud: how many rows there are for the key (0 when none).
    ''' gestion_LeeDiaBookingAmarre / LeeDiaBooking: the reservation that holds the mooring (puerto, pantalan, amarre) or the boat
    ''' (@Barco) on @fecha, 0 when it is free.
    ''' gestion_LeeExisteAmarre: @idcodigo of the mooring @amarre of port @idpuerto and pontoon @pantalan, 0 when there is none.
    ''' gestion_LeeCodigoEstanteria / LeeTipoEstanteria: idcodigo / tipohueco of a dry-stack shelf, 0 when there is none.
    ''' gestion_LeeHuecoBloqueado: 1 when the slot is locked (bloquear), else 0.
    ''' gestion_LeeNombre*, LeeClasificacion, LeeMarca/Modelo/TipoEquipoRadio: the name (descripcion, nombre) of a code, NULL when
    ''' there is none; the dry marina is its shelf's code (estanteria.codestanteria), the make and model of a boat are
    ''' embarcacion.marca and modelo. gestion_LeeNombreAlumno: a student's name and surnames.
    ''' gestion_ExisteAlumno: @Existe is 1 when the student is there, else 0.
    ''' gestion_LeeIdTitulo / LeeIdCertificado: the idcodigo of the title / certificate named @Nombre, 0 when there is none.
    ''' gestion_LeePuertoBaseBarco: the home port (idpuertobase) of a boat.
    ''' gestion_LeeClienteEmbarcacion: 1 when customer @idcliente is the owner of boat @buque (its operator when @Tipo is 2), else 0.
    ''' gestion_ActualizaMatriculaEmbarcacion writes the boat's idzonanavegacion and idlista; gestion_ActualizaTipoSolicitud sets the
    ''' tipo of application (solicitud) @expediente; gestion_LeeEmbarcacionTipoSolicitud reads the tipo of a boat's last
    ''' application, gestion_LeeExpedienteEmbarcacionTipoSolicitud the last application of a boat with that tipo.
    ''' gestion_UltimoExpediente / UltimoMatriculacion: the last numero of a year, centre and series, 0 when there is none.
    ''' </summary>
    Private Function ProcedimientosGestionDatosNautica() As String()
        ' Each element is one complete CREATE PROCEDURE statement built from string pieces joined
        ' with & and line continuations. A piece that ends mid-statement must leave a space at the
        ' join, or two SQL words run together. The array groups the procedures in this order:
        ' moorings and dry-stack shelves, then charter, then the training tables (alumcur, alumno,
        ' convocatoria, curso, lineapractica, practica, tasa), then boat registration and
        ' paperwork. No procedure here calls another, so moving elements around changes nothing
        ' between them.
        Return New String() {
            "CREATE PROCEDURE  gestion_ActualizaAmarre(@Registro int = 0,@numeroamarre nvarchar(250) = '',@Ejercicio int = 0,@Idcentro int = 0,@Serie " & _
                "char(4) = '',@Numero numeric(18,0) = 0,@ejeralbaran int = 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = " & _
                "0,@ejerfactura int = 0,@centrofactura int = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = " & _
                "0,@idpropietario numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = " & _
                "0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = " & _
                "0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = " & _
                "0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = 0,@fecsalida datetime = " & _
                "'1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida " & _
                "datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money " & _
                "= 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@localizacion nvarchar(250) = '',@manga float = 0,@eslora float = 0,@calado " & _
                "float = 0,@precioalquilermes money = 0,@precioalquilerano money = 0,@preciodueno money = 0,@disponible bit = 0,@realquilado bit = " & _
                "0,@pantalan int = 0,@idtipo int = 0,@idpuerto int = 0,@fechaconcesion datetime = '1900-01-01',@imagen nvarchar(250) = '',@obsrevaciones " & _
                "nvarchar(250) = '',@situacionamarre nvarchar(250) = '',@fecalta datetime = '1900-01-01',@fecbaja datetime = '1900-01-01',@fecultimoipc " & _
                "datetime = '1900-01-01',@servicio1 bit = 0,@servicio2 bit = 0,@servicio3 bit = 0,@servicio4 bit = 0,@servicio5 bit = 0,@servicio6 bit = " & _
                "0,@servicio7 bit = 0,@servicio8 bit = 0,@servicio9 bit = 0,@servicio10 bit = 0,@servicio11 bit = 0,@servicio12 bit = 0,@servicio13 bit = " & _
                "0,@servicio14 bit = 0,@servicio15 bit = 0,@servicio16 bit = 0,@servicio17 bit = 0,@servicio18 bit = 0,@servicio19 bit = 0,@servicio20 bit = " & _
                "0,@servicio21 bit = 0,@servicio22 bit = 0,@servicio23 bit = 0,@servicio24 bit = 0,@servicio25 bit = 0,@servicio26 bit = 0,@servicio27 bit = " & _
                "0,@servicio28 bit = 0,@servicio29 bit = 0,@servicio30 bit = 0,@servicio31 bit = 0,@servicio32 bit = 0,@servicio33 bit = 0,@servicio34 bit = " & _
                "0,@servicio35 bit = 0,@servicio36 bit = 0,@servicio37 bit = 0,@servicio38 bit = 0,@servicio39 bit = 0,@servicio40 bit = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON UPDATE amarre SET numeroamarre = @numeroamarre,ejercicio = @Ejercicio,idcentro = @Idcentro,serie = @Serie,numero = " & _
                "@Numero,ejeralbaran = @ejeralbaran,centroalbaran = @centroalbaran,seriealbaran = @seriealbaran,numeroalbaran = @numeroalbaran,ejerfactura = " & _
                "@ejerfactura,centrofactura = @centrofactura,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = " & _
                "@Idcliente,idpropietario = @idpropietario,dto = @Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones " & _
                "= @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = " & _
                "@Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = " & _
                "@Idagente2,comision2 = @Comision2,idmoneda = @idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = " & _
                "@Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = @pverde,reqfinanciero = @reqfinanciero,fecsalida = " & _
                "@fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = " & _
                "@fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = " & _
                "@idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = " & _
                "@idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = " & _
                "@iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @req1,req2 = @req2,req3 = @req3,req4 = @req4,req5 = " & _
                "@req5,req6 = @req6,req7 = @req7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = " & _
                "@irpf7,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = " & _
                "@estado,fectope = @fectope,idusuario = @idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = " & _
                "@idportes,idcde = @idcde,idreembolso = @idreembolso,copia = @copia,fechacopia = @fechacopia,mesesduracion = " & _
                "@mesesduracion,renovacionautomatica = @renovacionautomatica,periocidad = @periocidad,modofacturacion = @modofacturacion,ipc = " & _
                "@ipc,localizacion = @localizacion,manga = @manga,eslora = @eslora,calado = @calado,precioalquilermes = @precioalquilermes,precioalquilerano " & _
                "= @precioalquilerano,preciodueno = @preciodueno,disponible = @disponible,realquilado = @realquilado,pantalan = @pantalan,idtipo = " & _
                "@idtipo,idpuerto = @idpuerto,fechaconcesion = @fechaconcesion,imagen = @imagen,obsrevaciones = @obsrevaciones,situacionamarre = " & _
                "@situacionamarre,fecalta = @fecalta,fecbaja = @fecbaja,fecultimoipc = @fecultimoipc,servicio1 = @servicio1,servicio2 = @servicio2,servicio3 " & _
                "= @servicio3,servicio4 = @servicio4,servicio5 = @servicio5,servicio6 = @servicio6,servicio7 = @servicio7,servicio8 = @servicio8,servicio9 = " & _
                "@servicio9,servicio10 = @servicio10,servicio11 = @servicio11,servicio12 = @servicio12,servicio13 = @servicio13,servicio14 = " & _
                "@servicio14,servicio15 = @servicio15,servicio16 = @servicio16,servicio17 = @servicio17,servicio18 = @servicio18,servicio19 = " & _
                "@servicio19,servicio20 = @servicio20,servicio21 = @servicio21,servicio22 = @servicio22,servicio23 = @servicio23,servicio24 = " & _
                "@servicio24,servicio25 = @servicio25,servicio26 = @servicio26,servicio27 = @servicio27,servicio28 = @servicio28,servicio29 = " & _
                "@servicio29,servicio30 = @servicio30,servicio31 = @servicio31,servicio32 = @servicio32,servicio33 = @servicio33,servicio34 = " & _
                "@servicio34,servicio35 = @servicio35,servicio36 = @servicio36,servicio37 = @servicio37,servicio38 = @servicio38,servicio39 = " & _
                "@servicio39,servicio40 = @servicio40 WHERE idcodigo = @Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDiaAmarre(@ejercicio int = 0,@fecha datetime = '1900-01-01',@temporada nvarchar(250) = '',@dia money = " & _
                "0,@medio money = 0,@semana money = 0,@fin money = 0,@dias15 money = 0,@anual money = 0,@mensual money = 0,@transito money = 0,@mes1 money = " & _
                "0,@mes2 money = 0,@mes3 money = 0,@mes4 money = 0,@mes5 money = 0,@mes6 money = 0,@alquiler money = 0,@g5 money = 0,@dto float = 0,@amarre " & _
                "nvarchar(250) = '',@tipoamarre int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE diaamarre SET ejercicio = @ejercicio,temporada = " & _
                "@temporada,dia = @dia,medio = @medio,semana = @semana,fin = @fin,dias15 = @dias15,anual = @anual,mensual = @mensual,transito = " & _
                "@transito,mes1 = @mes1,mes2 = @mes2,mes3 = @mes3,mes4 = @mes4,mes5 = @mes5,mes6 = @mes6,alquiler = @alquiler,g5 = @g5,dto = @dto,amarre = " & _
                "@amarre WHERE fecha = @fecha AND tipoamarre = @tipoamarre RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEstanteria(@idcodigo int = 0,@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria " & _
                "nvarchar(250) = '',@columnasL int = 0,@filasHT int = 0,@alturaH float = 0,@profundidadD float = 0,@tipohueco int = 0,@zonarotacion int = " & _
                "0,@profundidadDD float = 0,@bloquear bit = 0,@pesomaxsoportado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE estanteria SET " & _
                "tipoestanteria = @tipoestanteria,tipocontenedor = @tipocontenedor,codestanteria = @codestanteria,columnasl = @columnasL,filasht = " & _
                "@filasHT,alturah = @alturaH,profundidadd = @profundidadD,tipohueco = @tipohueco,zonarotacion = @zonarotacion,profundidaddd = " & _
                "@profundidadDD,bloquear = @bloquear,pesomaxsoportado = @pesomaxsoportado WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaHueco(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '',@bloquear bit = " & _
                "0,@codarticulo nvarchar(250) = '',@descripcion nvarchar(250) = '',@referencia nvarchar(250) = '',@cantidad float = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON UPDATE hueco SET bloquear = @bloquear,codarticulo = @codarticulo,descripcion = @descripcion,cantidad = @cantidad WHERE " & _
                "tipoestanteria = @tipoestanteria AND tipocontenedor = @tipocontenedor AND codestanteria = @codestanteria AND referencia = @referencia " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPantalan(@idcodigo int = 0,@referencia nvarchar(250) = '',@nombre nvarchar(250) = '',@plazasLI int = " & _
                "0,@plazasLD int = 0,@ordenplano int = 0,@ordenLI int = 0,@ordenLD int = 0,@puntoinicioIx int = 0,@puntoinicioIy int = 0,@puntoinicioDx int " & _
                "= 0,@puntoinicioDy int = 0,@orientacion int = 0,@plazas int = 0,@imagen nvarchar(250) = '',@disponibles int = 0,@ocupados int = " & _
                "0,@reservados int = 0,@ausentes int = 0,@cerrados int = 0,@bloqueo bit = 0,@idestado int = 0,@idpropietario int = 0,@uso int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE pantalan SET referencia = @referencia,nombre = @nombre,plazasli = @plazasLI,plazasld = " & _
                "@plazasLD,ordenplano = @ordenplano,ordenli = @ordenLI,ordenld = @ordenLD,puntoinicioix = @puntoinicioIx,puntoinicioiy = " & _
                "@puntoinicioIy,puntoiniciodx = @puntoinicioDx,puntoiniciody = @puntoinicioDy,orientacion = @orientacion,plazas = @plazas,imagen = " & _
                "@imagen,disponibles = @disponibles,ocupados = @ocupados,reservados = @reservados,ausentes = @ausentes,cerrados = @cerrados,bloqueo = " & _
                "@bloqueo,idestado = @idestado,idpropietario = @idpropietario,uso = @uso WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaReservaAmarre(@Registro int = 0,@numeroamarre nvarchar(250) = '',@Ejercicio int = 0,@Idcentro int = " & _
                "0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@ejeralbaran int = 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = " & _
                "0,@ejerfactura int = 0,@centrofactura int = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = " & _
                "0,@idpropietario numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = " & _
                "0,@Observaciones nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta " & _
                "nvarchar(250) = '',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = " & _
                "0,@Idagente2 int = 0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = " & _
                "0,@Aceptado bit = 0,@Portes money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = 0,@fecsalida datetime = " & _
                "'1900-01-01',@Idtipoportes int = 0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida " & _
                "datetime = '1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money " & _
                "= 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@localizacion nvarchar(250) = '',@manga float = 0,@eslora float = 0,@calado " & _
                "float = 0,@precioalquilermes money = 0,@precioalquilerano money = 0,@preciodueno money = 0,@disponible bit = 0,@realquilado bit = " & _
                "0,@pantalan int = 0,@idtipo int = 0,@idpuerto int = 0,@fechaconcesion datetime = '1900-01-01',@imagen nvarchar(250) = '',@obsrevaciones " & _
                "nvarchar(250) = '',@situacionamarre nvarchar(250) = '',@fecalta datetime = '1900-01-01',@fecbaja datetime = '1900-01-01',@fecultimoipc " & _
                "datetime = '1900-01-01',@servicio1 bit = 0,@servicio2 bit = 0,@servicio3 bit = 0,@servicio4 bit = 0,@servicio5 bit = 0,@servicio6 bit = " & _
                "0,@servicio7 bit = 0,@servicio8 bit = 0,@servicio9 bit = 0,@servicio10 bit = 0,@servicio11 bit = 0,@servicio12 bit = 0,@servicio13 bit = " & _
                "0,@servicio14 bit = 0,@servicio15 bit = 0,@servicio16 bit = 0,@servicio17 bit = 0,@servicio18 bit = 0,@servicio19 bit = 0,@servicio20 bit = " & _
                "0,@servicio21 bit = 0,@servicio22 bit = 0,@servicio23 bit = 0,@servicio24 bit = 0,@servicio25 bit = 0,@servicio26 bit = 0,@servicio27 bit = " & _
                "0,@servicio28 bit = 0,@servicio29 bit = 0,@servicio30 bit = 0,@servicio31 bit = 0,@servicio32 bit = 0,@servicio33 bit = 0,@servicio34 bit = " & _
                "0,@servicio35 bit = 0,@servicio36 bit = 0,@servicio37 bit = 0,@servicio38 bit = 0,@servicio39 bit = 0,@servicio40 bit = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON UPDATE reservaamarre SET numeroamarre = @numeroamarre,ejercicio = @Ejercicio,idcentro = @Idcentro,serie = @Serie,numero = " & _
                "@Numero,ejeralbaran = @ejeralbaran,centroalbaran = @centroalbaran,seriealbaran = @seriealbaran,numeroalbaran = @numeroalbaran,ejerfactura = " & _
                "@ejerfactura,centrofactura = @centrofactura,seriefactura = @Seriefactura,numerofactura = @Numerofactura,idcliente = " & _
                "@Idcliente,idpropietario = @idpropietario,dto = @Dto,dtopp = @Dtopp,idfpago = @Idfpago,fecha = @Fecha,entregado = @Entregado,observaciones " & _
                "= @Observaciones,facturado = @Facturado,contabilizado = @Contabilizado,pagado = @Pagado,naturaleza = @Naturaleza,idcuenta = " & _
                "@Idcuenta,idcuentaabono = @Idcuentaabono,iva = @Iva,bultos = @Bultos,idagente1 = @Idagente1,comision1 = @Comision1,idagente2 = " & _
                "@Idagente2,comision2 = @Comision2,idmoneda = @idmoneda,kilos = @Kilos,completo = @Completo,idzona = @Idzona,idrepartidor = " & _
                "@Idrepartidor,aceptado = @Aceptado,portes = @Portes,suplidos = @Suplidos,pverde = @pverde,reqfinanciero = @reqfinanciero,fecsalida = " & _
                "@fecsalida,idtipoportes = @Idtipoportes,idtransporte = @Idtransporte,expedicion = @expedicion,tracking = @tracking,fecprevistasalida = " & _
                "@fecprevistasalida,idcodigoespecia = @idcodigoespecia,fecprevisto = @fecprevisto,caja = @caja,feccontable = @feccontable,idincidencias = " & _
                "@idincidencias,fecservicio = @fecservicio,fecvisita = @fecvisita,liqcomision1 = @liqcomision1,liqcomision2 = @liqcomision2,idtecnico = " & _
                "@idtecnico,fecreparacion = @fecreparacion,bi1 = @bi1,bi2 = @bi2,bi3 = @bi3,bi4 = @bi4,bi5 = @bi5,bi6 = @bi6,bi7 = @bi7,iva1 = @iva1,iva2 = " & _
                "@iva2,iva3 = @iva3,iva4 = @iva4,iva5 = @iva5,iva6 = @iva6,iva7 = @iva7,req1 = @req1,req2 = @req2,req3 = @req3,req4 = @req4,req5 = " & _
                "@req5,req6 = @req6,req7 = @req7,irpf1 = @irpf1,irpf2 = @irpf2,irpf3 = @irpf3,irpf4 = @irpf4,irpf5 = @irpf5,irpf6 = @irpf6,irpf7 = " & _
                "@irpf7,asunto = @asunto,personacontacto = @personacontacto,feccomienzo = @feccomienzo,fecfinalizacion = @fecfinalizacion,estado = " & _
                "@estado,fectope = @fectope,idusuario = @idusuario,idproveedor = @idproveedor,idserviciocontratado = @idserviciocontratado,idportes = " & _
                "@idportes,idcde = @idcde,idreembolso = @idreembolso,copia = @copia,fechacopia = @fechacopia,mesesduracion = " & _
                "@mesesduracion,renovacionautomatica = @renovacionautomatica,periocidad = @periocidad,modofacturacion = @modofacturacion,ipc = " & _
                "@ipc,localizacion = @localizacion,manga = @manga,eslora = @eslora,calado = @calado,precioalquilermes = @precioalquilermes,precioalquilerano " & _
                "= @precioalquilerano,preciodueno = @preciodueno,disponible = @disponible,realquilado = @realquilado,pantalan = @pantalan,idtipo = " & _
                "@idtipo,idpuerto = @idpuerto,fechaconcesion = @fechaconcesion,imagen = @imagen,obsrevaciones = @obsrevaciones,situacionamarre = " & _
                "@situacionamarre,fecalta = @fecalta,fecbaja = @fecbaja,fecultimoipc = @fecultimoipc,servicio1 = @servicio1,servicio2 = @servicio2,servicio3 " & _
                "= @servicio3,servicio4 = @servicio4,servicio5 = @servicio5,servicio6 = @servicio6,servicio7 = @servicio7,servicio8 = @servicio8,servicio9 = " & _
                "@servicio9,servicio10 = @servicio10,servicio11 = @servicio11,servicio12 = @servicio12,servicio13 = @servicio13,servicio14 = " & _
                "@servicio14,servicio15 = @servicio15,servicio16 = @servicio16,servicio17 = @servicio17,servicio18 = @servicio18,servicio19 = " & _
                "@servicio19,servicio20 = @servicio20,servicio21 = @servicio21,servicio22 = @servicio22,servicio23 = @servicio23,servicio24 = " & _
                "@servicio24,servicio25 = @servicio25,servicio26 = @servicio26,servicio27 = @servicio27,servicio28 = @servicio28,servicio29 = " & _
                "@servicio29,servicio30 = @servicio30,servicio31 = @servicio31,servicio32 = @servicio32,servicio33 = @servicio33,servicio34 = " & _
                "@servicio34,servicio35 = @servicio35,servicio36 = @servicio36,servicio37 = @servicio37,servicio38 = @servicio38,servicio39 = " & _
                "@servicio39,servicio40 = @servicio40 WHERE idcodigo = @Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTarifaAmarre(@idcodigo int = 0,@idpantalan int = 0,@refamarre int = 0,@idtipoamarre int = 0,@ejercicio " & _
                "int = 0,@descripcion nvarchar(250) = '',@idembarcacion int = 0,@idestado int = 0,@fianza money = 0,@dtoanticipado float = 0,@dtocliente " & _
                "float = 0,@dto2s float = 0,@dto3s float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion datetime = '1900-01-01',@importeanulacion " & _
                "money = 0,@diasanulacion int = 0,@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = '1900-01-01',@taltahfecha datetime = " & _
                "'1900-01-01',@talta2hfecha datetime = '1900-01-01',@taltadia money = 0,@taltamedio money = 0,@taltasemana money = 0,@taltafinsemana money = " & _
                "0,@talta15dias money = 0,@taltaanual money = 0,@taltames money = 0,@taltatransito money = 0,@talta1mes money = 0,@talta2mes money = " & _
                "0,@talta3mes money = 0,@talta4mes money = 0,@talta5mes money = 0,@talta6mes money = 0,@taltaalquiler money = 0,@taltag5 money = " & _
                "0,@tmediadfecha datetime = '1900-01-01',@tmedia2dfecha datetime = '1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha " & _
                "datetime = '1900-01-01',@tmediadia money = 0,@tmediamedio money = 0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tmedia15dias money " & _
                "= 0,@tmediaanual money = 0,@tmediames money = 0,@tmediatransito money = 0,@tmedia1mes money = 0,@tmedia2mes money = 0,@tmedia3mes money = " & _
                "0,@tmedia4mes money = 0,@tmedia5mes money = 0,@tmedia6mes money = 0,@tmediaalquiler money = 0,@tmediag5 money = 0,@tbajadfecha datetime = " & _
                "'1900-01-01',@tbaja2dfecha datetime = '1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia " & _
                "money = 0,@tbajamedio money = 0,@tbajasemana money = 0,@tbajafinsemana money = 0,@tbaja15dias money = 0,@tbajaanual money = 0,@tbajames " & _
                "money = 0,@tbajatransito money = 0,@tbaja1mes money = 0,@tbaja2mes money = 0,@tbaja3mes money = 0,@tbaja4mes money = 0,@tbaja5mes money = " & _
                "0,@tbaja6mes money = 0,@tbajaalquiler money = 0,@tbajag5 money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@tresto15dias money = 0,@trestoanual money = 0,@trestomes money = 0,@trestotransito " & _
                "money = 0,@tresto1mes money = 0,@tresto2mes money = 0,@tresto3mes money = 0,@tresto4mes money = 0,@tresto5mes money = 0,@tresto6mes money = " & _
                "0,@trestoalquiler money = 0,@trestog5 money = 0,@anulacion1 int = 0,@dtoanulacion1 float = 0,@anulacion2 int = 0,@anulacion22 int = " & _
                "0,@dtoanulacion2 float = 0,@anulacion3 int = 0,@dtoanulacion3 float = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tarifaamarre SET " & _
                "idpantalan = @idpantalan,refamarre = @refamarre,idtipoamarre = @idtipoamarre,descripcion = @descripcion,idembarcacion = " & _
                "@idembarcacion,idestado = @idestado,fianza = @fianza,dtoanticipado = @dtoanticipado,dtocliente = @dtocliente,dto2s = @dto2s,dto3s = " & _
                "@dto3s,dto4s = @dto4s,dtomax = @dtomax,fecanulacion = @fecanulacion,importeanulacion = @importeanulacion,diasanulacion = " & _
                "@diasanulacion,taltadfecha = @taltadfecha,talta2dfecha = @talta2dfecha,taltahfecha = @taltahfecha,talta2hfecha = @talta2hfecha,taltadia = " & _
                "@taltadia,taltamedio = @taltamedio,taltasemana = @taltasemana,taltafinsemana = @taltafinsemana,talta15dias = @talta15dias,taltaanual = " & _
                "@taltaanual,taltames = @taltames,taltatransito = @taltatransito,talta1mes = @talta1mes,talta2mes = @talta2mes,talta3mes = " & _
                "@talta3mes,talta4mes = @talta4mes,talta5mes = @talta5mes,talta6mes = @talta6mes,taltaalquiler = @taltaalquiler,taltag5 = " & _
                "@taltag5,tmediadfecha = @tmediadfecha,tmedia2dfecha = @tmedia2dfecha,tmediahfecha = @tmediahfecha,tmedia2hfecha = @tmedia2hfecha,tmediadia " & _
                "= @tmediadia,tmediamedio = @tmediamedio,tmediasemana = @tmediasemana,tmediafinsemana = @tmediafinsemana,tmedia15dias = " & _
                "@tmedia15dias,tmediaanual = @tmediaanual,tmediames = @tmediames,tmediatransito = @tmediatransito,tmedia1mes = @tmedia1mes,tmedia2mes = " & _
                "@tmedia2mes,tmedia3mes = @tmedia3mes,tmedia4mes = @tmedia4mes,tmedia5mes = @tmedia5mes,tmedia6mes = @tmedia6mes,tmediaalquiler = " & _
                "@tmediaalquiler,tmediag5 = @tmediag5,tbajadfecha = @tbajadfecha,tbaja2dfecha = @tbaja2dfecha,tbajahfecha = @tbajahfecha,tbaja2hfecha = " & _
                "@tbaja2hfecha,tbajadia = @tbajadia,tbajamedio = @tbajamedio,tbajasemana = @tbajasemana,tbajafinsemana = @tbajafinsemana,tbaja15dias = " & _
                "@tbaja15dias,tbajaanual = @tbajaanual,tbajames = @tbajames,tbajatransito = @tbajatransito,tbaja1mes = @tbaja1mes,tbaja2mes = " & _
                "@tbaja2mes,tbaja3mes = @tbaja3mes,tbaja4mes = @tbaja4mes,tbaja5mes = @tbaja5mes,tbaja6mes = @tbaja6mes,tbajaalquiler = " & _
                "@tbajaalquiler,tbajag5 = @tbajag5,trestodfecha = @trestodfecha,tresto2dfecha = @tresto2dfecha,trestohfecha = @trestohfecha,tresto2hfecha = " & _
                "@tresto2hfecha,trestodia = @trestodia,trestomedio = @trestomedio,trestosemana = @trestosemana,trestofinsemana = " & _
                "@trestofinsemana,tresto15dias = @tresto15dias,trestoanual = @trestoanual,trestomes = @trestomes,trestotransito = @trestotransito,tresto1mes " & _
                "= @tresto1mes,tresto2mes = @tresto2mes,tresto3mes = @tresto3mes,tresto4mes = @tresto4mes,tresto5mes = @tresto5mes,tresto6mes = " & _
                "@tresto6mes,trestoalquiler = @trestoalquiler,trestog5 = @trestog5,anulacion1 = @anulacion1,dtoanulacion1 = @dtoanulacion1,anulacion2 = " & _
                "@anulacion2,anulacion22 = @anulacion22,dtoanulacion2 = @dtoanulacion2,anulacion3 = @anulacion3,dtoanulacion3 = @dtoanulacion3 WHERE " & _
                "idcodigo = @idcodigo AND ejercicio = @ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTipoAmarre(@Registro int = 0,@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "tipoamarre SET descripcion = @Descripcion WHERE idcodigo = @Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraAmarre(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM amarre WHERE idcodigo = @Registro " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraDiasAmarre(@ejercicio int = 0,@TipoAmarre int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM diaamarre " & _
                "WHERE ejercicio = @ejercicio AND tipoamarre = @TipoAmarre RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEstanteria(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM estanteria WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraHueco(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '',@referencia " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM hueco WHERE tipoestanteria = @tipoestanteria AND tipocontenedor = " & _
                "@tipocontenedor AND codestanteria = @codestanteria AND referencia = @referencia RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraReservaAmarre(@reserva int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM bookingamarre WHERE reserva = " & _
                "@reserva DELETE FROM reservaamarre WHERE idcodigo = @reserva RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTarifaAmarre(@ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tarifaamarre WHERE ejercicio " & _
                "= @ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTipoAmarre(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tipoamarre WHERE idcodigo = " & _
                "@Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_CopiaTarifaAmarre(@EjercicioOrigen int = 0,@AmarreOrigen int = 0,@EjercicioDestino int = 0,@AmarreDestino int = " & _
                "0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tarifaamarre " & _
                "(idcodigo,idpantalan,refamarre,idtipoamarre,ejercicio,descripcion,idembarcacion,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,talta15dias,taltaanual,taltames,taltatransito,talta1mes,talta2mes,talta3mes,talta4mes,talta5mes,talta6mes,taltaalquiler,taltag5,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tmedia15dias,tmediaanual,tmediames,tmediatransito,tmedia1mes,tmedia2mes,tmedia3mes,tmedia4mes,tmedia5mes,tmedia6mes,tmediaalquiler,tmediag5,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,tbaja15dias,tbajaanual,tbajames,tbajatransito,tbaja1mes,tbaja2mes,tbaja3mes,tbaja4mes,tbaja5mes,tbaja6mes,tbajaalquiler,tbajag5,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,tresto15dias,trestoanual,trestomes,trestotransito,tresto1mes,tresto2mes,tresto3mes,tresto4mes,tresto5mes,tresto6mes,trestoalquiler,trestog5,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3) " & _
                "SELECT " & _
                "idcodigo,idpantalan,@AmarreDestino,idtipoamarre,@EjercicioDestino,descripcion,idembarcacion,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,talta15dias,taltaanual,taltames,taltatransito,talta1mes,talta2mes,talta3mes,talta4mes,talta5mes,talta6mes,taltaalquiler,taltag5,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tmedia15dias,tmediaanual,tmediames,tmediatransito,tmedia1mes,tmedia2mes,tmedia3mes,tmedia4mes,tmedia5mes,tmedia6mes,tmediaalquiler,tmediag5,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,tbaja15dias,tbajaanual,tbajames,tbajatransito,tbaja1mes,tbaja2mes,tbaja3mes,tbaja4mes,tbaja5mes,tbaja6mes,tbajaalquiler,tbajag5,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,tresto15dias,trestoanual,trestomes,trestotransito,tresto1mes,tresto2mes,tresto3mes,tresto4mes,tresto5mes,tresto6mes,trestoalquiler,trestog5,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3 " & _
                "FROM tarifaamarre WHERE ejercicio = @EjercicioOrigen AND refamarre = @AmarreOrigen RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeCodigoEstanteria(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(idcodigo) FROM estanteria WHERE tipoestanteria = @tipoestanteria AND tipocontenedor " & _
                "= @tipocontenedor AND codestanteria = @codestanteria), 0)",
            "CREATE PROCEDURE  gestion_LeeDiaAmarre(@fecha datetime = '1900-01-01',@tipoamarre int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT " & _
                "COUNT(*) FROM diaamarre WHERE fecha = @fecha AND tipoamarre = @tipoamarre)",
            "CREATE PROCEDURE  gestion_LeeDiaBookingAmarre(@idcodigo int = 0,@fecha datetime = '1900-01-01',@amarre nvarchar(250) = '',@reserva int = " & _
                "0,@idpuerto int = 0,@pantalan int = 0,@idbarco int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(reserva) FROM " & _
                "bookingamarre WHERE fecha = @fecha AND idpuerto = @idpuerto AND pantalan = @pantalan AND amarre = @amarre), 0)",
            "CREATE PROCEDURE  gestion_LeeEstanteria(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '') WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM estanteria WHERE tipoestanteria = @tipoestanteria AND tipocontenedor = @tipocontenedor AND " & _
                "codestanteria = @codestanteria)",
            "CREATE PROCEDURE  gestion_LeeExisteAmarre(@idpuerto int = 0,@amarre nvarchar(250) = '',@pantalan int = 0,@idcodigo int = 0 OUTPUT) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON SET @idcodigo = ISNULL((SELECT MAX(idcodigo) FROM amarre WHERE idpuerto = @idpuerto AND numeroamarre = @amarre " & _
                "AND pantalan = @pantalan), 0)",
            "CREATE PROCEDURE  gestion_LeeHuecoBloqueado(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '',@referencia " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS (SELECT * FROM hueco WHERE tipoestanteria = @tipoestanteria AND " & _
                "tipocontenedor = @tipocontenedor AND codestanteria = @codestanteria AND referencia = @referencia AND bloquear = 1) RETURN 1 RETURN 0",
            "CREATE PROCEDURE  gestion_LeeNombreMarinaSeca(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT codestanteria FROM estanteria WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreTipoAmarre(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM tipoamarre WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreTipoEstanteria(@registro int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "SET @Nombre = (SELECT descripcion FROM tipoestanteria WHERE idcodigo = @registro)",
            "CREATE PROCEDURE  gestion_LeeNombreTiposAmarres(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM tiposamarres WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeTipoEstanteria(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(tipohueco) FROM estanteria WHERE tipoestanteria = @tipoestanteria AND tipocontenedor " & _
                "= @tipocontenedor AND codestanteria = @codestanteria), 0)",
            "CREATE PROCEDURE  gestion_NuevaTarifaAmarre(@idcodigo int = 0,@idpantalan int = 0,@refamarre int = 0,@idtipoamarre int = 0,@ejercicio int = " & _
                "0,@descripcion nvarchar(250) = '',@idembarcacion int = 0,@idestado int = 0,@fianza money = 0,@dtoanticipado float = 0,@dtocliente float = " & _
                "0,@dto2s float = 0,@dto3s float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion datetime = '1900-01-01',@importeanulacion money = " & _
                "0,@diasanulacion int = 0,@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = '1900-01-01',@taltahfecha datetime = " & _
                "'1900-01-01',@talta2hfecha datetime = '1900-01-01',@taltadia money = 0,@taltamedio money = 0,@taltasemana money = 0,@taltafinsemana money = " & _
                "0,@talta15dias money = 0,@taltaanual money = 0,@taltames money = 0,@taltatransito money = 0,@talta1mes money = 0,@talta2mes money = " & _
                "0,@talta3mes money = 0,@talta4mes money = 0,@talta5mes money = 0,@talta6mes money = 0,@taltaalquiler money = 0,@taltag5 money = " & _
                "0,@tmediadfecha datetime = '1900-01-01',@tmedia2dfecha datetime = '1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha " & _
                "datetime = '1900-01-01',@tmediadia money = 0,@tmediamedio money = 0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tmedia15dias money " & _
                "= 0,@tmediaanual money = 0,@tmediames money = 0,@tmediatransito money = 0,@tmedia1mes money = 0,@tmedia2mes money = 0,@tmedia3mes money = " & _
                "0,@tmedia4mes money = 0,@tmedia5mes money = 0,@tmedia6mes money = 0,@tmediaalquiler money = 0,@tmediag5 money = 0,@tbajadfecha datetime = " & _
                "'1900-01-01',@tbaja2dfecha datetime = '1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia " & _
                "money = 0,@tbajamedio money = 0,@tbajasemana money = 0,@tbajafinsemana money = 0,@tbaja15dias money = 0,@tbajaanual money = 0,@tbajames " & _
                "money = 0,@tbajatransito money = 0,@tbaja1mes money = 0,@tbaja2mes money = 0,@tbaja3mes money = 0,@tbaja4mes money = 0,@tbaja5mes money = " & _
                "0,@tbaja6mes money = 0,@tbajaalquiler money = 0,@tbajag5 money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@tresto15dias money = 0,@trestoanual money = 0,@trestomes money = 0,@trestotransito " & _
                "money = 0,@tresto1mes money = 0,@tresto2mes money = 0,@tresto3mes money = 0,@tresto4mes money = 0,@tresto5mes money = 0,@tresto6mes money = " & _
                "0,@trestoalquiler money = 0,@trestog5 money = 0,@anulacion1 int = 0,@dtoanulacion1 float = 0,@anulacion2 int = 0,@anulacion22 int = " & _
                "0,@dtoanulacion2 float = 0,@anulacion3 int = 0,@dtoanulacion3 float = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tarifaamarre " & _
                "(idcodigo,idpantalan,refamarre,idtipoamarre,ejercicio,descripcion,idembarcacion,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,talta15dias,taltaanual,taltames,taltatransito,talta1mes,talta2mes,talta3mes,talta4mes,talta5mes,talta6mes,taltaalquiler,taltag5,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tmedia15dias,tmediaanual,tmediames,tmediatransito,tmedia1mes,tmedia2mes,tmedia3mes,tmedia4mes,tmedia5mes,tmedia6mes,tmediaalquiler,tmediag5,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,tbaja15dias,tbajaanual,tbajames,tbajatransito,tbaja1mes,tbaja2mes,tbaja3mes,tbaja4mes,tbaja5mes,tbaja6mes,tbajaalquiler,tbajag5,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,tresto15dias,trestoanual,trestomes,trestotransito,tresto1mes,tresto2mes,tresto3mes,tresto4mes,tresto5mes,tresto6mes,trestoalquiler,trestog5,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3) " & _
                "VALUES " & _
                "(@idcodigo,@idpantalan,@refamarre,@idtipoamarre,@ejercicio,@descripcion,@idembarcacion,@idestado,@fianza,@dtoanticipado,@dtocliente,@dto2s,@dto3s,@dto4s,@dtomax,@fecanulacion,@importeanulacion,@diasanulacion,@taltadfecha,@talta2dfecha,@taltahfecha,@talta2hfecha,@taltadia,@taltamedio,@taltasemana,@taltafinsemana,@talta15dias,@taltaanual,@taltames,@taltatransito,@talta1mes,@talta2mes,@talta3mes,@talta4mes,@talta5mes,@talta6mes,@taltaalquiler,@taltag5,@tmediadfecha,@tmedia2dfecha,@tmediahfecha,@tmedia2hfecha,@tmediadia,@tmediamedio,@tmediasemana,@tmediafinsemana,@tmedia15dias,@tmediaanual,@tmediames,@tmediatransito,@tmedia1mes,@tmedia2mes,@tmedia3mes,@tmedia4mes,@tmedia5mes,@tmedia6mes,@tmediaalquiler,@tmediag5,@tbajadfecha,@tbaja2dfecha,@tbajahfecha,@tbaja2hfecha,@tbajadia,@tbajamedio,@tbajasemana,@tbajafinsemana,@tbaja15dias,@tbajaanual,@tbajames,@tbajatransito,@tbaja1mes,@tbaja2mes,@tbaja3mes,@tbaja4mes,@tbaja5mes,@tbaja6mes,@tbajaalquiler,@tbajag5,@trestodfecha,@tresto2dfecha,@trestohfecha,@tresto2hfecha,@trestodia,@trestomedio,@trestosemana,@trestofinsemana,@tresto15dias,@trestoanual,@trestomes,@trestotransito,@tresto1mes,@tresto2mes,@tresto3mes,@tresto4mes,@tresto5mes,@tresto6mes,@trestoalquiler,@trestog5,@anulacion1,@dtoanulacion1,@anulacion2,@anulacion22,@dtoanulacion2,@anulacion3,@dtoanulacion3) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaTipoAmarre(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tipoamarre " & _
                "(descripcion) VALUES (@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaTiposAmarres(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tiposamarres " & _
                "(descripcion) VALUES (@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoAmarre(@numeroamarre nvarchar(250) = '',@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = '',@Numero " & _
                "numeric(18,0) = 0,@ejeralbaran int = 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@ejerfactura int = " & _
                "0,@centrofactura int = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@idpropietario " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = 0,@fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money " & _
                "= 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@localizacion nvarchar(250) = '',@manga float = 0,@eslora float = 0,@calado " & _
                "float = 0,@precioalquilermes money = 0,@precioalquilerano money = 0,@preciodueno money = 0,@disponible bit = 0,@realquilado bit = " & _
                "0,@pantalan int = 0,@idtipo int = 0,@idpuerto int = 0,@fechaconcesion datetime = '1900-01-01',@imagen nvarchar(250) = '',@obsrevaciones " & _
                "nvarchar(250) = '',@situacionamarre nvarchar(250) = '',@fecalta datetime = '1900-01-01',@fecbaja datetime = '1900-01-01',@fecultimoipc " & _
                "datetime = '1900-01-01',@servicio1 bit = 0,@servicio2 bit = 0,@servicio3 bit = 0,@servicio4 bit = 0,@servicio5 bit = 0,@servicio6 bit = " & _
                "0,@servicio7 bit = 0,@servicio8 bit = 0,@servicio9 bit = 0,@servicio10 bit = 0,@servicio11 bit = 0,@servicio12 bit = 0,@servicio13 bit = " & _
                "0,@servicio14 bit = 0,@servicio15 bit = 0,@servicio16 bit = 0,@servicio17 bit = 0,@servicio18 bit = 0,@servicio19 bit = 0,@servicio20 bit = " & _
                "0,@servicio21 bit = 0,@servicio22 bit = 0,@servicio23 bit = 0,@servicio24 bit = 0,@servicio25 bit = 0,@servicio26 bit = 0,@servicio27 bit = " & _
                "0,@servicio28 bit = 0,@servicio29 bit = 0,@servicio30 bit = 0,@servicio31 bit = 0,@servicio32 bit = 0,@servicio33 bit = 0,@servicio34 bit = " & _
                "0,@servicio35 bit = 0,@servicio36 bit = 0,@servicio37 bit = 0,@servicio38 bit = 0,@servicio39 bit = 0,@servicio40 bit = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO amarre " & _
                "(numeroamarre,ejercicio,idcentro,serie,numero,ejeralbaran,centroalbaran,seriealbaran,numeroalbaran,ejerfactura,centrofactura,seriefactura,numerofactura,idcliente,idpropietario,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia,mesesduracion,renovacionautomatica,periocidad,modofacturacion,ipc,localizacion,manga,eslora,calado,precioalquilermes,precioalquilerano,preciodueno,disponible,realquilado,pantalan,idtipo,idpuerto,fechaconcesion,imagen,obsrevaciones,situacionamarre,fecalta,fecbaja,fecultimoipc,servicio1,servicio2,servicio3,servicio4,servicio5,servicio6,servicio7,servicio8,servicio9,servicio10,servicio11,servicio12,servicio13,servicio14,servicio15,servicio16,servicio17,servicio18,servicio19,servicio20,servicio21,servicio22,servicio23,servicio24,servicio25,servicio26,servicio27,servicio28,servicio29,servicio30,servicio31,servicio32,servicio33,servicio34,servicio35,servicio36,servicio37,servicio38,servicio39,servicio40) " & _
                "VALUES " & _
                "(@numeroamarre,@Ejercicio,@Idcentro,@Serie,@Numero,@ejeralbaran,@centroalbaran,@seriealbaran,@numeroalbaran,@ejerfactura,@centrofactura,@Seriefactura,@Numerofactura,@Idcliente,@idpropietario,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@pverde,@reqfinanciero,@fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia,@mesesduracion,@renovacionautomatica,@periocidad,@modofacturacion,@ipc,@localizacion,@manga,@eslora,@calado,@precioalquilermes,@precioalquilerano,@preciodueno,@disponible,@realquilado,@pantalan,@idtipo,@idpuerto,@fechaconcesion,@imagen,@obsrevaciones,@situacionamarre,@fecalta,@fecbaja,@fecultimoipc,@servicio1,@servicio2,@servicio3,@servicio4,@servicio5,@servicio6,@servicio7,@servicio8,@servicio9,@servicio10,@servicio11,@servicio12,@servicio13,@servicio14,@servicio15,@servicio16,@servicio17,@servicio18,@servicio19,@servicio20,@servicio21,@servicio22,@servicio23,@servicio24,@servicio25,@servicio26,@servicio27,@servicio28,@servicio29,@servicio30,@servicio31,@servicio32,@servicio33,@servicio34,@servicio35,@servicio36,@servicio37,@servicio38,@servicio39,@servicio40) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoBookingAmarre(@idcodigo int = 0,@fecha datetime = '1900-01-01',@amarre nvarchar(250) = '',@reserva int = " & _
                "0,@idpuerto int = 0,@pantalan int = 0,@idbarco int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO bookingamarre " & _
                "(idcodigo,fecha,amarre,reserva,idpuerto,pantalan,idbarco) VALUES (@idcodigo,@fecha,@amarre,@reserva,@idpuerto,@pantalan,@idbarco) RETURN " & _
                "@@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoDiaAmarre(@ejercicio int = 0,@fecha datetime = '1900-01-01',@temporada nvarchar(250) = '',@dia money = " & _
                "0,@medio money = 0,@semana money = 0,@fin money = 0,@dias15 money = 0,@anual money = 0,@mensual money = 0,@transito money = 0,@mes1 money = " & _
                "0,@mes2 money = 0,@mes3 money = 0,@mes4 money = 0,@mes5 money = 0,@mes6 money = 0,@alquiler money = 0,@g5 money = 0,@dto float = 0,@amarre " & _
                "nvarchar(250) = '',@tipoamarre int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO diaamarre " & _
                "(ejercicio,fecha,temporada,dia,medio,semana,fin,dias15,anual,mensual,transito,mes1,mes2,mes3,mes4,mes5,mes6,alquiler,g5,dto,amarre,tipoamarre) " & _
                "VALUES " & _
                "(@ejercicio,@fecha,@temporada,@dia,@medio,@semana,@fin,@dias15,@anual,@mensual,@transito,@mes1,@mes2,@mes3,@mes4,@mes5,@mes6,@alquiler,@g5,@dto,@amarre,@tipoamarre) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoEstanteria(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '',@columnasL int " & _
                "= 0,@filasHT int = 0,@alturaH float = 0,@profundidadD float = 0,@tipohueco int = 0,@zonarotacion int = 0,@profundidadDD float = 0,@bloquear " & _
                "bit = 0,@pesomaxsoportado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO estanteria " & _
                "(tipoestanteria,tipocontenedor,codestanteria,columnasl,filasht,alturah,profundidadd,tipohueco,zonarotacion,profundidaddd,bloquear,pesomaxsoportado) " & _
                "VALUES " & _
                "(@tipoestanteria,@tipocontenedor,@codestanteria,@columnasL,@filasHT,@alturaH,@profundidadD,@tipohueco,@zonarotacion,@profundidadDD,@bloquear,@pesomaxsoportado) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoHueco(@tipoestanteria int = 0,@tipocontenedor int = 0,@codestanteria nvarchar(250) = '',@bloquear bit = " & _
                "0,@codarticulo nvarchar(250) = '',@descripcion nvarchar(250) = '',@referencia nvarchar(250) = '',@cantidad float = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON INSERT INTO hueco (tipoestanteria,tipocontenedor,codestanteria,bloquear,codarticulo,descripcion,referencia,cantidad) VALUES " & _
                "(@tipoestanteria,@tipocontenedor,@codestanteria,@bloquear,@codarticulo,@descripcion,@referencia,@cantidad) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoPantalan(@referencia nvarchar(250) = '',@nombre nvarchar(250) = '',@plazasLI int = 0,@plazasLD int = " & _
                "0,@ordenplano int = 0,@ordenLI int = 0,@ordenLD int = 0,@puntoinicioIx int = 0,@puntoinicioIy int = 0,@puntoinicioDx int = 0,@puntoinicioDy " & _
                "int = 0,@orientacion int = 0,@plazas int = 0,@imagen nvarchar(250) = '',@disponibles int = 0,@ocupados int = 0,@reservados int = " & _
                "0,@ausentes int = 0,@cerrados int = 0,@bloqueo bit = 0,@idestado int = 0,@idpropietario int = 0,@uso int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO pantalan " & _
                "(referencia,nombre,plazasli,plazasld,ordenplano,ordenli,ordenld,puntoinicioix,puntoinicioiy,puntoiniciodx,puntoiniciody,orientacion,plazas,imagen,disponibles,ocupados,reservados,ausentes,cerrados,bloqueo,idestado,idpropietario,uso) " & _
                "VALUES " & _
                "(@referencia,@nombre,@plazasLI,@plazasLD,@ordenplano,@ordenLI,@ordenLD,@puntoinicioIx,@puntoinicioIy,@puntoinicioDx,@puntoinicioDy,@orientacion,@plazas,@imagen,@disponibles,@ocupados,@reservados,@ausentes,@cerrados,@bloqueo,@idestado,@idpropietario,@uso) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoReservaAmarre(@numeroamarre nvarchar(250) = '',@Ejercicio int = 0,@Idcentro int = 0,@Serie char(4) = " & _
                "'',@Numero numeric(18,0) = 0,@ejeralbaran int = 0,@centroalbaran int = 0,@seriealbaran char(4) = '',@numeroalbaran int = 0,@ejerfactura int " & _
                "= 0,@centrofactura int = 0,@Seriefactura char(4) = '',@Numerofactura numeric(18,0) = 0,@Idcliente numeric(18,0) = 0,@idpropietario " & _
                "numeric(18,0) = 0,@Dto float = 0,@Dtopp float = 0,@Idfpago int = 0,@Fecha datetime = '1900-01-01',@Entregado money = 0,@Observaciones " & _
                "nvarchar(1000) = '',@Facturado bit = 0,@Contabilizado bit = 0,@Pagado bit = 0,@Naturaleza nvarchar(250) = '',@Idcuenta nvarchar(250) = " & _
                "'',@Idcuentaabono nvarchar(250) = '',@Iva int = 0,@Bultos numeric(18,0) = 0,@Idagente1 int = 0,@Comision1 float = 0,@Idagente2 int = " & _
                "0,@Comision2 float = 0,@idmoneda int = 0,@Kilos float = 0,@Completo bit = 0,@Idzona int = 0,@Idrepartidor int = 0,@Aceptado bit = 0,@Portes " & _
                "money = 0,@Suplidos money = 0,@pverde bit = 0,@reqfinanciero float = 0,@fecsalida datetime = '1900-01-01',@Idtipoportes int = " & _
                "0,@Idtransporte int = 0,@expedicion nvarchar(250) = '',@tracking nvarchar(250) = '',@fecprevistasalida datetime = " & _
                "'1900-01-01',@idcodigoespecia int = 0,@fecprevisto datetime = '1900-01-01',@caja int = 0,@feccontable datetime = " & _
                "'1900-01-01',@idincidencias int = 0,@fecservicio datetime = '1900-01-01',@fecvisita datetime = '1900-01-01',@liqcomision1 bit = " & _
                "0,@liqcomision2 bit = 0,@idtecnico int = 0,@fecreparacion datetime = '1900-01-01',@bi1 money = 0,@bi2 money = 0,@bi3 money = 0,@bi4 money = " & _
                "0,@bi5 money = 0,@bi6 money = 0,@bi7 money = 0,@iva1 money = 0,@iva2 money = 0,@iva3 money = 0,@iva4 money = 0,@iva5 money = 0,@iva6 money " & _
                "= 0,@iva7 money = 0,@req1 money = 0,@req2 money = 0,@req3 money = 0,@req4 money = 0,@req5 money = 0,@req6 money = 0,@req7 money = 0,@irpf1 " & _
                "money = 0,@irpf2 money = 0,@irpf3 money = 0,@irpf4 money = 0,@irpf5 money = 0,@irpf6 money = 0,@irpf7 money = 0,@asunto nvarchar(1000) = " & _
                "'',@personacontacto nvarchar(250) = '',@feccomienzo datetime = '1900-01-01',@fecfinalizacion datetime = '1900-01-01',@estado int = " & _
                "0,@fectope datetime = '1900-01-01',@idusuario int = 0,@idproveedor numeric(18,0) = 0,@idserviciocontratado int = 0,@idportes int = 0,@idcde " & _
                "int = 0,@idreembolso int = 0,@copia bit = 0,@fechacopia datetime = '1900-01-01',@mesesduracion int = 0,@renovacionautomatica bit = " & _
                "0,@periocidad int = 0,@modofacturacion int = 0,@ipc float = 0,@localizacion nvarchar(250) = '',@manga float = 0,@eslora float = 0,@calado " & _
                "float = 0,@precioalquilermes money = 0,@precioalquilerano money = 0,@preciodueno money = 0,@disponible bit = 0,@realquilado bit = " & _
                "0,@pantalan int = 0,@idtipo int = 0,@idpuerto int = 0,@fechaconcesion datetime = '1900-01-01',@imagen nvarchar(250) = '',@obsrevaciones " & _
                "nvarchar(250) = '',@situacionamarre nvarchar(250) = '',@fecalta datetime = '1900-01-01',@fecbaja datetime = '1900-01-01',@fecultimoipc " & _
                "datetime = '1900-01-01',@servicio1 bit = 0,@servicio2 bit = 0,@servicio3 bit = 0,@servicio4 bit = 0,@servicio5 bit = 0,@servicio6 bit = " & _
                "0,@servicio7 bit = 0,@servicio8 bit = 0,@servicio9 bit = 0,@servicio10 bit = 0,@servicio11 bit = 0,@servicio12 bit = 0,@servicio13 bit = " & _
                "0,@servicio14 bit = 0,@servicio15 bit = 0,@servicio16 bit = 0,@servicio17 bit = 0,@servicio18 bit = 0,@servicio19 bit = 0,@servicio20 bit = " & _
                "0,@servicio21 bit = 0,@servicio22 bit = 0,@servicio23 bit = 0,@servicio24 bit = 0,@servicio25 bit = 0,@servicio26 bit = 0,@servicio27 bit = " & _
                "0,@servicio28 bit = 0,@servicio29 bit = 0,@servicio30 bit = 0,@servicio31 bit = 0,@servicio32 bit = 0,@servicio33 bit = 0,@servicio34 bit = " & _
                "0,@servicio35 bit = 0,@servicio36 bit = 0,@servicio37 bit = 0,@servicio38 bit = 0,@servicio39 bit = 0,@servicio40 bit = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO reservaamarre " & _
                "(numeroamarre,ejercicio,idcentro,serie,numero,ejeralbaran,centroalbaran,seriealbaran,numeroalbaran,ejerfactura,centrofactura,seriefactura,numerofactura,idcliente,idpropietario,dto,dtopp,idfpago,fecha,entregado,observaciones,facturado,contabilizado,pagado,naturaleza,idcuenta,idcuentaabono,iva,bultos,idagente1,comision1,idagente2,comision2,idmoneda,kilos,completo,idzona,idrepartidor,aceptado,portes,suplidos,pverde,reqfinanciero,fecsalida,idtipoportes,idtransporte,expedicion,tracking,fecprevistasalida,idcodigoespecia,fecprevisto,caja,feccontable,idincidencias,fecservicio,fecvisita,liqcomision1,liqcomision2,idtecnico,fecreparacion,bi1,bi2,bi3,bi4,bi5,bi6,bi7,iva1,iva2,iva3,iva4,iva5,iva6,iva7,req1,req2,req3,req4,req5,req6,req7,irpf1,irpf2,irpf3,irpf4,irpf5,irpf6,irpf7,asunto,personacontacto,feccomienzo,fecfinalizacion,estado,fectope,idusuario,idproveedor,idserviciocontratado,idportes,idcde,idreembolso,copia,fechacopia,mesesduracion,renovacionautomatica,periocidad,modofacturacion,ipc,localizacion,manga,eslora,calado,precioalquilermes,precioalquilerano,preciodueno,disponible,realquilado,pantalan,idtipo,idpuerto,fechaconcesion,imagen,obsrevaciones,situacionamarre,fecalta,fecbaja,fecultimoipc,servicio1,servicio2,servicio3,servicio4,servicio5,servicio6,servicio7,servicio8,servicio9,servicio10,servicio11,servicio12,servicio13,servicio14,servicio15,servicio16,servicio17,servicio18,servicio19,servicio20,servicio21,servicio22,servicio23,servicio24,servicio25,servicio26,servicio27,servicio28,servicio29,servicio30,servicio31,servicio32,servicio33,servicio34,servicio35,servicio36,servicio37,servicio38,servicio39,servicio40) " & _
                "VALUES " & _
                "(@numeroamarre,@Ejercicio,@Idcentro,@Serie,@Numero,@ejeralbaran,@centroalbaran,@seriealbaran,@numeroalbaran,@ejerfactura,@centrofactura,@Seriefactura,@Numerofactura,@Idcliente,@idpropietario,@Dto,@Dtopp,@Idfpago,@Fecha,@Entregado,@Observaciones,@Facturado,@Contabilizado,@Pagado,@Naturaleza,@Idcuenta,@Idcuentaabono,@Iva,@Bultos,@Idagente1,@Comision1,@Idagente2,@Comision2,@idmoneda,@Kilos,@Completo,@Idzona,@Idrepartidor,@Aceptado,@Portes,@Suplidos,@pverde,@reqfinanciero,@fecsalida,@Idtipoportes,@Idtransporte,@expedicion,@tracking,@fecprevistasalida,@idcodigoespecia,@fecprevisto,@caja,@feccontable,@idincidencias,@fecservicio,@fecvisita,@liqcomision1,@liqcomision2,@idtecnico,@fecreparacion,@bi1,@bi2,@bi3,@bi4,@bi5,@bi6,@bi7,@iva1,@iva2,@iva3,@iva4,@iva5,@iva6,@iva7,@req1,@req2,@req3,@req4,@req5,@req6,@req7,@irpf1,@irpf2,@irpf3,@irpf4,@irpf5,@irpf6,@irpf7,@asunto,@personacontacto,@feccomienzo,@fecfinalizacion,@estado,@fectope,@idusuario,@idproveedor,@idserviciocontratado,@idportes,@idcde,@idreembolso,@copia,@fechacopia,@mesesduracion,@renovacionautomatica,@periocidad,@modofacturacion,@ipc,@localizacion,@manga,@eslora,@calado,@precioalquilermes,@precioalquilerano,@preciodueno,@disponible,@realquilado,@pantalan,@idtipo,@idpuerto,@fechaconcesion,@imagen,@obsrevaciones,@situacionamarre,@fecalta,@fecbaja,@fecultimoipc,@servicio1,@servicio2,@servicio3,@servicio4,@servicio5,@servicio6,@servicio7,@servicio8,@servicio9,@servicio10,@servicio11,@servicio12,@servicio13,@servicio14,@servicio15,@servicio16,@servicio17,@servicio18,@servicio19,@servicio20,@servicio21,@servicio22,@servicio23,@servicio24,@servicio25,@servicio26,@servicio27,@servicio28,@servicio29,@servicio30,@servicio31,@servicio32,@servicio33,@servicio34,@servicio35,@servicio36,@servicio37,@servicio38,@servicio39,@servicio40) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaCharter(@idcodigo int = 0,@idbarco int = 0,@idcliente int = 0,@idfpago int = 0,@idestado int = " & _
                "0,@idpuertobase int = 0,@idevento int = 0,@bloquear bit = 0,@fecreserva datetime = '1900-01-01',@pccntacto nvarchar(250) = '',@fecembarque " & _
                "datetime = '1900-01-01',@idpuertoembarque int = 0,@dfecha datetime = '1900-01-01',@hfecha datetime = '1900-01-01',@adultos int = 0,@ninos " & _
                "int = 0,@titulacion bit = 0,@fianza money = 0,@ruta nvarchar(250) = '',@dtoanticipado float = 0,@dtocliente float = 0,@dto2s float = " & _
                "0,@dto3s float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion datetime = '1900-01-01',@importeanulacion money = 0,@diasanulacion int " & _
                "= 0,@idpropietario int = 0,@precioalquilerpropi money = 0,@precioventapropi money = 0,@obspropi nvarchar(250) = '',@obs nvarchar(1000) = " & _
                "'',@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = '1900-01-01',@taltahfecha datetime = '1900-01-01',@talta2hfecha datetime = " & _
                "'1900-01-01',@taltadia money = 0,@taltamedio money = 0,@taltasemana money = 0,@taltafinsemana money = 0,@tmediadfecha datetime = " & _
                "'1900-01-01',@tmedia2dfecha datetime = '1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha datetime = '1900-01-01',@tmediadia " & _
                "money = 0,@tmediamedio money = 0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tbajadfecha datetime = '1900-01-01',@tbaja2dfecha " & _
                "datetime = '1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia money = 0,@tbajamedio money = " & _
                "0,@tbajasemana money = 0,@tbajafinsemana money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@fueraborda bit = 0,@fuerabordacan float = 0,@fuerabrdaprecio money = 0,@limpiezaf bit " & _
                "= 0,@limpiezafcan float = 0,@limpiezafprecio money = 0,@carburante bit = 0,@carburantecan float = 0,@carburanteprecio money = 0,@sabanas " & _
                "bit = 0,@sabanascan float = 0,@sabanasprecio money = 0,@limpieza bit = 0,@limpiezacan float = 0,@limpiezaprecio money = 0,@azafata bit = " & _
                "0,@azafatacan float = 0,@azafataprecio money = 0,@patron bit = 0,@patroncan float = 0,@patronprecio money = 0,@comida bit = 0,@comidacan " & _
                "float = 0,@comidaprecio money = 0,@pservicio bit = 0,@pserviciocan float = 0,@pservicioprecio money = 0,@catering bit = 0,@cateringcan " & _
                "float = 0,@cateringprecio money = 0,@vajilla bit = 0,@vajillacan float = 0,@vajillaprecio money = 0,@pseguridad bit = 0,@pseguridadcan " & _
                "float = 0,@pseguridadprecio money = 0,@bar bit = 0,@barcan float = 0,@barprecio money = 0,@espectaculo bit = 0,@espectaculocan float = " & _
                "0,@espectaculoprecio money = 0,@discoteca bit = 0,@discotecacan float = 0,@discotecaprecio money = 0,@chofer bit = 0,@chofercan float = " & _
                "0,@choferprecio money = 0,@fotografo bit = 0,@fotografocan float = 0,@fotografoprecio money = 0,@skipper bit = 0,@skippercan float = " & _
                "0,@skipperprecio money = 0,@idpais int = 0,@idzona int = 0,@fecdesembarque datetime = '1900-01-01',@anulacion1 int = 0,@dtoanulacion1 float " & _
                "= 0,@anulacion2 int = 0,@anulacion22 int = 0,@dtoanulacion2 float = 0,@anulacion3 int = 0,@dtoanulacion3 float = 0,@clasetitulo " & _
                "nvarchar(250) = '',@total money = 0,@totalservicios money = 0,@totaldto money = 0,@rpax bit = 0,@idperiodo int = 0,@preciopax money = " & _
                "0,@preciobarco money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE charter SET idbarco = @idbarco,idcliente = @idcliente,idfpago = " & _
                "@idfpago,idestado = @idestado,idpuertobase = @idpuertobase,idevento = @idevento,bloquear = @bloquear,fecreserva = @fecreserva,pccntacto = " & _
                "@pccntacto,fecembarque = @fecembarque,idpuertoembarque = @idpuertoembarque,dfecha = @dfecha,hfecha = @hfecha,adultos = @adultos,ninos = " & _
                "@ninos,titulacion = @titulacion,fianza = @fianza,ruta = @ruta,dtoanticipado = @dtoanticipado,dtocliente = @dtocliente,dto2s = @dto2s,dto3s " & _
                "= @dto3s,dto4s = @dto4s,dtomax = @dtomax,fecanulacion = @fecanulacion,importeanulacion = @importeanulacion,diasanulacion = " & _
                "@diasanulacion,idpropietario = @idpropietario,precioalquilerpropi = @precioalquilerpropi,precioventapropi = @precioventapropi,obspropi = " & _
                "@obspropi,obs = @obs,taltadfecha = @taltadfecha,talta2dfecha = @talta2dfecha,taltahfecha = @taltahfecha,talta2hfecha = " & _
                "@talta2hfecha,taltadia = @taltadia,taltamedio = @taltamedio,taltasemana = @taltasemana,taltafinsemana = @taltafinsemana,tmediadfecha = " & _
                "@tmediadfecha,tmedia2dfecha = @tmedia2dfecha,tmediahfecha = @tmediahfecha,tmedia2hfecha = @tmedia2hfecha,tmediadia = @tmediadia,tmediamedio " & _
                "= @tmediamedio,tmediasemana = @tmediasemana,tmediafinsemana = @tmediafinsemana,tbajadfecha = @tbajadfecha,tbaja2dfecha = " & _
                "@tbaja2dfecha,tbajahfecha = @tbajahfecha,tbaja2hfecha = @tbaja2hfecha,tbajadia = @tbajadia,tbajamedio = @tbajamedio,tbajasemana = " & _
                "@tbajasemana,tbajafinsemana = @tbajafinsemana,trestodfecha = @trestodfecha,tresto2dfecha = @tresto2dfecha,trestohfecha = " & _
                "@trestohfecha,tresto2hfecha = @tresto2hfecha,trestodia = @trestodia,trestomedio = @trestomedio,trestosemana = @trestosemana,trestofinsemana " & _
                "= @trestofinsemana,fueraborda = @fueraborda,fuerabordacan = @fuerabordacan,fuerabrdaprecio = @fuerabrdaprecio,limpiezaf = " & _
                "@limpiezaf,limpiezafcan = @limpiezafcan,limpiezafprecio = @limpiezafprecio,carburante = @carburante,carburantecan = " & _
                "@carburantecan,carburanteprecio = @carburanteprecio,sabanas = @sabanas,sabanascan = @sabanascan,sabanasprecio = @sabanasprecio,limpieza = " & _
                "@limpieza,limpiezacan = @limpiezacan,limpiezaprecio = @limpiezaprecio,azafata = @azafata,azafatacan = @azafatacan,azafataprecio = " & _
                "@azafataprecio,patron = @patron,patroncan = @patroncan,patronprecio = @patronprecio,comida = @comida,comidacan = @comidacan,comidaprecio = " & _
                "@comidaprecio,pservicio = @pservicio,pserviciocan = @pserviciocan,pservicioprecio = @pservicioprecio,catering = @catering,cateringcan = " & _
                "@cateringcan,cateringprecio = @cateringprecio,vajilla = @vajilla,vajillacan = @vajillacan,vajillaprecio = @vajillaprecio,pseguridad = " & _
                "@pseguridad,pseguridadcan = @pseguridadcan,pseguridadprecio = @pseguridadprecio,bar = @bar,barcan = @barcan,barprecio = " & _
                "@barprecio,espectaculo = @espectaculo,espectaculocan = @espectaculocan,espectaculoprecio = @espectaculoprecio,discoteca = " & _
                "@discoteca,discotecacan = @discotecacan,discotecaprecio = @discotecaprecio,chofer = @chofer,chofercan = @chofercan,choferprecio = " & _
                "@choferprecio,fotografo = @fotografo,fotografocan = @fotografocan,fotografoprecio = @fotografoprecio,skipper = @skipper,skippercan = " & _
                "@skippercan,skipperprecio = @skipperprecio,idpais = @idpais,idzona = @idzona,fecdesembarque = @fecdesembarque,anulacion1 = " & _
                "@anulacion1,dtoanulacion1 = @dtoanulacion1,anulacion2 = @anulacion2,anulacion22 = @anulacion22,dtoanulacion2 = @dtoanulacion2,anulacion3 = " & _
                "@anulacion3,dtoanulacion3 = @dtoanulacion3,clasetitulo = @clasetitulo,total = @total,totalservicios = @totalservicios,totaldto = " & _
                "@totaldto,rpax = @rpax,idperiodo = @idperiodo,preciopax = @preciopax,preciobarco = @preciobarco WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEstadoDiaCharter(@Dia datetime = '1900-01-01',@Barco int = 0,@Estado int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE diacharter SET estado = @Estado WHERE fecha = @Dia AND idbarco = @Barco IF @@ROWCOUNT = 0 INSERT INTO diacharter " & _
                "(ejercicio,fecha,idbarco,estado) VALUES (YEAR(@Dia),@Dia,@Barco,@Estado) RETURN 1",
            "CREATE PROCEDURE  gestion_ActualizaPaxCharter(@idcodigo int = 0,@idcliente int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = " & _
                "'',@numero int = 0,@fianza money = 0,@importe money = 0,@idestado int = 0,@fecreserva datetime = '1900-01-01',@pcontacto nvarchar(250) = " & _
                "'',@fanulacion datetime = '1900-01-01',@importeanulacion money = 0,@facturara int = 0,@idfpago int = 0,@dto float = 0,@obs nvarchar(1000) = " & _
                "'',@nreserva int = 0,@localizador nvarchar(250) = '',@impservicios money = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "paxcharter SET idcliente = @idcliente,ejercicio = @ejercicio,idcentro = @centro,serie = @serie,numero = @numero,fianza = @fianza,importe = " & _
                "@importe,idestado = @idestado,fecreserva = @fecreserva,pcontacto = @pcontacto,fanulacion = @fanulacion,importeanulacion = " & _
                "@importeanulacion,facturara = @facturara,idfpago = @idfpago,dto = @dto,obs = @obs,nreserva = @nreserva,localizador = " & _
                "@localizador,impservicios = @impservicios,nli = @nli WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPreciosDiaCharter(@Fecha datetime = '1900-01-01',@Barco int = 0,@temporada nvarchar(250) = '',@Dia money " & _
                "= 0,@Medio money = 0,@Semana money = 0,@Fin money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE diacharter SET temporada = @temporada,dia = " & _
                "@Dia,medio = @Medio,semana = @Semana,fin = @Fin WHERE fecha = @Fecha AND idbarco = @Barco IF @@ROWCOUNT = 0 INSERT INTO diacharter " & _
                "(ejercicio,fecha,idbarco,temporada,dia,medio,semana,fin) VALUES (YEAR(@Fecha),@Fecha,@Barco,@temporada,@Dia,@Medio,@Semana,@Fin) RETURN 1",
            "CREATE PROCEDURE  gestion_ActualizaTarifaCharter(@idcodigo int = 0,@idbarco int = 0,@ejercicio int = 0,@idestado int = 0,@fianza money = " & _
                "0,@dtoanticipado float = 0,@dtocliente float = 0,@dto2s float = 0,@dto3s float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion " & _
                "datetime = '1900-01-01',@importeanulacion money = 0,@diasanulacion int = 0,@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = " & _
                "'1900-01-01',@taltahfecha datetime = '1900-01-01',@talta2hfecha datetime = '1900-01-01',@taltadia money = 0,@taltamedio money = " & _
                "0,@taltasemana money = 0,@taltafinsemana money = 0,@tmediadfecha datetime = '1900-01-01',@tmedia2dfecha datetime = " & _
                "'1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha datetime = '1900-01-01',@tmediadia money = 0,@tmediamedio money = " & _
                "0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tbajadfecha datetime = '1900-01-01',@tbaja2dfecha datetime = " & _
                "'1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia money = 0,@tbajamedio money = " & _
                "0,@tbajasemana money = 0,@tbajafinsemana money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@fuerabrdaprecio money = 0,@limpiezafprecio money = 0,@carburanteprecio money = " & _
                "0,@sabanasprecio money = 0,@limpiezaprecio money = 0,@azafataprecio money = 0,@patronprecio money = 0,@comidaprecio money = " & _
                "0,@pservicioprecio money = 0,@cateringprecio money = 0,@vajillaprecio money = 0,@pseguridadprecio money = 0,@barprecio money = " & _
                "0,@espectaculoprecio money = 0,@discotecaprecio money = 0,@choferprecio money = 0,@fotografoprecio money = 0,@skipperprecio money = " & _
                "0,@anulacion1 int = 0,@dtoanulacion1 float = 0,@anulacion2 int = 0,@anulacion22 int = 0,@dtoanulacion2 float = 0,@anulacion3 int = " & _
                "0,@dtoanulacion3 float = 0,@preciopax money = 0,@preciobarco money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE tarifacharter SET idbarco " & _
                "= @idbarco,idestado = @idestado,fianza = @fianza,dtoanticipado = @dtoanticipado,dtocliente = @dtocliente,dto2s = @dto2s,dto3s = " & _
                "@dto3s,dto4s = @dto4s,dtomax = @dtomax,fecanulacion = @fecanulacion,importeanulacion = @importeanulacion,diasanulacion = " & _
                "@diasanulacion,taltadfecha = @taltadfecha,talta2dfecha = @talta2dfecha,taltahfecha = @taltahfecha,talta2hfecha = @talta2hfecha,taltadia = " & _
                "@taltadia,taltamedio = @taltamedio,taltasemana = @taltasemana,taltafinsemana = @taltafinsemana,tmediadfecha = @tmediadfecha,tmedia2dfecha = " & _
                "@tmedia2dfecha,tmediahfecha = @tmediahfecha,tmedia2hfecha = @tmedia2hfecha,tmediadia = @tmediadia,tmediamedio = @tmediamedio,tmediasemana = " & _
                "@tmediasemana,tmediafinsemana = @tmediafinsemana,tbajadfecha = @tbajadfecha,tbaja2dfecha = @tbaja2dfecha,tbajahfecha = " & _
                "@tbajahfecha,tbaja2hfecha = @tbaja2hfecha,tbajadia = @tbajadia,tbajamedio = @tbajamedio,tbajasemana = @tbajasemana,tbajafinsemana = " & _
                "@tbajafinsemana,trestodfecha = @trestodfecha,tresto2dfecha = @tresto2dfecha,trestohfecha = @trestohfecha,tresto2hfecha = " & _
                "@tresto2hfecha,trestodia = @trestodia,trestomedio = @trestomedio,trestosemana = @trestosemana,trestofinsemana = " & _
                "@trestofinsemana,fuerabrdaprecio = @fuerabrdaprecio,limpiezafprecio = @limpiezafprecio,carburanteprecio = @carburanteprecio,sabanasprecio = " & _
                "@sabanasprecio,limpiezaprecio = @limpiezaprecio,azafataprecio = @azafataprecio,patronprecio = @patronprecio,comidaprecio = " & _
                "@comidaprecio,pservicioprecio = @pservicioprecio,cateringprecio = @cateringprecio,vajillaprecio = @vajillaprecio,pseguridadprecio = " & _
                "@pseguridadprecio,barprecio = @barprecio,espectaculoprecio = @espectaculoprecio,discotecaprecio = @discotecaprecio,choferprecio = " & _
                "@choferprecio,fotografoprecio = @fotografoprecio,skipperprecio = @skipperprecio,anulacion1 = @anulacion1,dtoanulacion1 = " & _
                "@dtoanulacion1,anulacion2 = @anulacion2,anulacion22 = @anulacion22,dtoanulacion2 = @dtoanulacion2,anulacion3 = @anulacion3,dtoanulacion3 = " & _
                "@dtoanulacion3,preciopax = @preciopax,preciobarco = @preciobarco WHERE idcodigo = @idcodigo AND ejercicio = @ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaVentasMes(@Ejercicio int = 0,@mes1 money = 0,@mes2 money = 0,@mes3 money = 0,@mes4 money = 0,@mes5 money " & _
                "= 0,@mes6 money = 0,@mes7 money = 0,@mes8 money = 0,@mes9 money = 0,@mes10 money = 0,@mes11 money = 0,@mes12 money = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON UPDATE ventasmes SET mes1 = @mes1,mes2 = @mes2,mes3 = @mes3,mes4 = @mes4,mes5 = @mes5,mes6 = @mes6,mes7 = @mes7,mes8 = " & _
                "@mes8,mes9 = @mes9,mes10 = @mes10,mes11 = @mes11,mes12 = @mes12 WHERE ejercicio = @Ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraBooking(@reserva int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM booking WHERE reserva = @reserva " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraCharter(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM charter WHERE idcodigo = @Registro " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraDiasCharter(@ejercicio int = 0,@Barco int = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF @Barco <> 0 DELETE FROM " & _
                "diacharter WHERE idbarco = @Barco ELSE DELETE FROM diacharter WHERE ejercicio = @ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraPaxCharter(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM paxcharter WHERE idcodigo = " & _
                "@Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraTarifaCharter(@ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM tarifacharter WHERE " & _
                "ejercicio = @ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraVentasMes(@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM ventasmes WHERE ejercicio = " & _
                "@Ejercicio RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_CopiaTarifaCharter(@EjercicioOrigen int = 0,@EmbarcacionOrigen int = 0,@EjercicioDestino int = " & _
                "0,@EmbarcacionDestino int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tarifacharter " & _
                "(idcodigo,idbarco,ejercicio,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,fuerabrdaprecio,limpiezafprecio,carburanteprecio,sabanasprecio,limpiezaprecio,azafataprecio,patronprecio,comidaprecio,pservicioprecio,cateringprecio,vajillaprecio,pseguridadprecio,barprecio,espectaculoprecio,discotecaprecio,choferprecio,fotografoprecio,skipperprecio,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3,preciopax,preciobarco) " & _
                "SELECT " & _
                "idcodigo,@EmbarcacionDestino,@EjercicioDestino,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,fuerabrdaprecio,limpiezafprecio,carburanteprecio,sabanasprecio,limpiezaprecio,azafataprecio,patronprecio,comidaprecio,pservicioprecio,cateringprecio,vajillaprecio,pseguridadprecio,barprecio,espectaculoprecio,discotecaprecio,choferprecio,fotografoprecio,skipperprecio,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3,preciopax,preciobarco " & _
                "FROM tarifacharter WHERE ejercicio = @EjercicioOrigen AND idbarco = @EmbarcacionOrigen RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeDiaBooking(@fecha datetime = '1900-01-01',@Barco int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN " & _
                "ISNULL((SELECT MAX(reserva) FROM booking WHERE fecha = @fecha AND idbarco = @Barco), 0)",
            "CREATE PROCEDURE  gestion_LeeDiaCharter(@fecha datetime = '1900-01-01',@Barco int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT " & _
                "COUNT(*) FROM diacharter WHERE fecha = @fecha AND idbarco = @Barco)",
            "CREATE PROCEDURE  gestion_LeeEjercicioVentasMes(@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM " & _
                "ventasmes WHERE ejercicio = @Ejercicio)",
            "CREATE PROCEDURE  gestion_LeeEstadoCharter(@Reserva int = 0,@Estado int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Estado = (SELECT " & _
                "idestado FROM charter WHERE idcodigo = @Reserva)",
            "CREATE PROCEDURE  gestion_LeeEstadoDiaCharter(@Dia datetime = '1900-01-01',@Barco int = 0,@Estado int = 0 OUTPUT) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON SET @Estado = (SELECT MAX(estado) FROM diacharter WHERE fecha = @Dia AND idbarco = @Barco)",
            "CREATE PROCEDURE  gestion_NuevaTarifaCharter(@idcodigo int = 0,@idbarco int = 0,@ejercicio int = 0,@idestado int = 0,@fianza money = " & _
                "0,@dtoanticipado float = 0,@dtocliente float = 0,@dto2s float = 0,@dto3s float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion " & _
                "datetime = '1900-01-01',@importeanulacion money = 0,@diasanulacion int = 0,@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = " & _
                "'1900-01-01',@taltahfecha datetime = '1900-01-01',@talta2hfecha datetime = '1900-01-01',@taltadia money = 0,@taltamedio money = " & _
                "0,@taltasemana money = 0,@taltafinsemana money = 0,@tmediadfecha datetime = '1900-01-01',@tmedia2dfecha datetime = " & _
                "'1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha datetime = '1900-01-01',@tmediadia money = 0,@tmediamedio money = " & _
                "0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tbajadfecha datetime = '1900-01-01',@tbaja2dfecha datetime = " & _
                "'1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia money = 0,@tbajamedio money = " & _
                "0,@tbajasemana money = 0,@tbajafinsemana money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@fuerabrdaprecio money = 0,@limpiezafprecio money = 0,@carburanteprecio money = " & _
                "0,@sabanasprecio money = 0,@limpiezaprecio money = 0,@azafataprecio money = 0,@patronprecio money = 0,@comidaprecio money = " & _
                "0,@pservicioprecio money = 0,@cateringprecio money = 0,@vajillaprecio money = 0,@pseguridadprecio money = 0,@barprecio money = " & _
                "0,@espectaculoprecio money = 0,@discotecaprecio money = 0,@choferprecio money = 0,@fotografoprecio money = 0,@skipperprecio money = " & _
                "0,@anulacion1 int = 0,@dtoanulacion1 float = 0,@anulacion2 int = 0,@anulacion22 int = 0,@dtoanulacion2 float = 0,@anulacion3 int = " & _
                "0,@dtoanulacion3 float = 0,@preciopax money = 0,@preciobarco money = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO tarifacharter " & _
                "(idcodigo,idbarco,ejercicio,idestado,fianza,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,fuerabrdaprecio,limpiezafprecio,carburanteprecio,sabanasprecio,limpiezaprecio,azafataprecio,patronprecio,comidaprecio,pservicioprecio,cateringprecio,vajillaprecio,pseguridadprecio,barprecio,espectaculoprecio,discotecaprecio,choferprecio,fotografoprecio,skipperprecio,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3,preciopax,preciobarco) " & _
                "VALUES " & _
                "(@idcodigo,@idbarco,@ejercicio,@idestado,@fianza,@dtoanticipado,@dtocliente,@dto2s,@dto3s,@dto4s,@dtomax,@fecanulacion,@importeanulacion,@diasanulacion,@taltadfecha,@talta2dfecha,@taltahfecha,@talta2hfecha,@taltadia,@taltamedio,@taltasemana,@taltafinsemana,@tmediadfecha,@tmedia2dfecha,@tmediahfecha,@tmedia2hfecha,@tmediadia,@tmediamedio,@tmediasemana,@tmediafinsemana,@tbajadfecha,@tbaja2dfecha,@tbajahfecha,@tbaja2hfecha,@tbajadia,@tbajamedio,@tbajasemana,@tbajafinsemana,@trestodfecha,@tresto2dfecha,@trestohfecha,@tresto2hfecha,@trestodia,@trestomedio,@trestosemana,@trestofinsemana,@fuerabrdaprecio,@limpiezafprecio,@carburanteprecio,@sabanasprecio,@limpiezaprecio,@azafataprecio,@patronprecio,@comidaprecio,@pservicioprecio,@cateringprecio,@vajillaprecio,@pseguridadprecio,@barprecio,@espectaculoprecio,@discotecaprecio,@choferprecio,@fotografoprecio,@skipperprecio,@anulacion1,@dtoanulacion1,@anulacion2,@anulacion22,@dtoanulacion2,@anulacion3,@dtoanulacion3,@preciopax,@preciobarco) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoBooking(@idcodigo int = 0,@fecha datetime = '1900-01-01',@idbarco int = 0,@reserva int = 0) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO booking (idcodigo,fecha,idbarco,reserva) VALUES (@idcodigo,@fecha,@idbarco,@reserva) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoCharter(@idbarco int = 0,@idcliente int = 0,@idfpago int = 0,@idestado int = 0,@idpuertobase int = " & _
                "0,@idevento int = 0,@bloquear bit = 0,@fecreserva datetime = '1900-01-01',@pccntacto nvarchar(250) = '',@fecembarque datetime = " & _
                "'1900-01-01',@idpuertoembarque int = 0,@dfecha datetime = '1900-01-01',@hfecha datetime = '1900-01-01',@adultos int = 0,@ninos int = " & _
                "0,@titulacion bit = 0,@fianza money = 0,@ruta nvarchar(250) = '',@dtoanticipado float = 0,@dtocliente float = 0,@dto2s float = 0,@dto3s " & _
                "float = 0,@dto4s float = 0,@dtomax float = 0,@fecanulacion datetime = '1900-01-01',@importeanulacion money = 0,@diasanulacion int = " & _
                "0,@idpropietario int = 0,@precioalquilerpropi money = 0,@precioventapropi money = 0,@obspropi nvarchar(250) = '',@obs nvarchar(1000) = " & _
                "'',@taltadfecha datetime = '1900-01-01',@talta2dfecha datetime = '1900-01-01',@taltahfecha datetime = '1900-01-01',@talta2hfecha datetime = " & _
                "'1900-01-01',@taltadia money = 0,@taltamedio money = 0,@taltasemana money = 0,@taltafinsemana money = 0,@tmediadfecha datetime = " & _
                "'1900-01-01',@tmedia2dfecha datetime = '1900-01-01',@tmediahfecha datetime = '1900-01-01',@tmedia2hfecha datetime = '1900-01-01',@tmediadia " & _
                "money = 0,@tmediamedio money = 0,@tmediasemana money = 0,@tmediafinsemana money = 0,@tbajadfecha datetime = '1900-01-01',@tbaja2dfecha " & _
                "datetime = '1900-01-01',@tbajahfecha datetime = '1900-01-01',@tbaja2hfecha datetime = '1900-01-01',@tbajadia money = 0,@tbajamedio money = " & _
                "0,@tbajasemana money = 0,@tbajafinsemana money = 0,@trestodfecha datetime = '1900-01-01',@tresto2dfecha datetime = " & _
                "'1900-01-01',@trestohfecha datetime = '1900-01-01',@tresto2hfecha datetime = '1900-01-01',@trestodia money = 0,@trestomedio money = " & _
                "0,@trestosemana money = 0,@trestofinsemana money = 0,@fueraborda bit = 0,@fuerabordacan float = 0,@fuerabrdaprecio money = 0,@limpiezaf bit " & _
                "= 0,@limpiezafcan float = 0,@limpiezafprecio money = 0,@carburante bit = 0,@carburantecan float = 0,@carburanteprecio money = 0,@sabanas " & _
                "bit = 0,@sabanascan float = 0,@sabanasprecio money = 0,@limpieza bit = 0,@limpiezacan float = 0,@limpiezaprecio money = 0,@azafata bit = " & _
                "0,@azafatacan float = 0,@azafataprecio money = 0,@patron bit = 0,@patroncan float = 0,@patronprecio money = 0,@comida bit = 0,@comidacan " & _
                "float = 0,@comidaprecio money = 0,@pservicio bit = 0,@pserviciocan float = 0,@pservicioprecio money = 0,@catering bit = 0,@cateringcan " & _
                "float = 0,@cateringprecio money = 0,@vajilla bit = 0,@vajillacan float = 0,@vajillaprecio money = 0,@pseguridad bit = 0,@pseguridadcan " & _
                "float = 0,@pseguridadprecio money = 0,@bar bit = 0,@barcan float = 0,@barprecio money = 0,@espectaculo bit = 0,@espectaculocan float = " & _
                "0,@espectaculoprecio money = 0,@discoteca bit = 0,@discotecacan float = 0,@discotecaprecio money = 0,@chofer bit = 0,@chofercan float = " & _
                "0,@choferprecio money = 0,@fotografo bit = 0,@fotografocan float = 0,@fotografoprecio money = 0,@skipper bit = 0,@skippercan float = " & _
                "0,@skipperprecio money = 0,@idpais int = 0,@idzona int = 0,@fecdesembarque datetime = '1900-01-01',@anulacion1 int = 0,@dtoanulacion1 float " & _
                "= 0,@anulacion2 int = 0,@anulacion22 int = 0,@dtoanulacion2 float = 0,@anulacion3 int = 0,@dtoanulacion3 float = 0,@clasetitulo " & _
                "nvarchar(250) = '',@total money = 0,@totalservicios money = 0,@totaldto money = 0,@rpax bit = 0,@idperiodo int = 0,@preciopax money = " & _
                "0,@preciobarco money = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO charter " & _
                "(idbarco,idcliente,idfpago,idestado,idpuertobase,idevento,bloquear,fecreserva,pccntacto,fecembarque,idpuertoembarque,dfecha,hfecha,adultos,ninos,titulacion,fianza,ruta,dtoanticipado,dtocliente,dto2s,dto3s,dto4s,dtomax,fecanulacion,importeanulacion,diasanulacion,idpropietario,precioalquilerpropi,precioventapropi,obspropi,obs,taltadfecha,talta2dfecha,taltahfecha,talta2hfecha,taltadia,taltamedio,taltasemana,taltafinsemana,tmediadfecha,tmedia2dfecha,tmediahfecha,tmedia2hfecha,tmediadia,tmediamedio,tmediasemana,tmediafinsemana,tbajadfecha,tbaja2dfecha,tbajahfecha,tbaja2hfecha,tbajadia,tbajamedio,tbajasemana,tbajafinsemana,trestodfecha,tresto2dfecha,trestohfecha,tresto2hfecha,trestodia,trestomedio,trestosemana,trestofinsemana,fueraborda,fuerabordacan,fuerabrdaprecio,limpiezaf,limpiezafcan,limpiezafprecio,carburante,carburantecan,carburanteprecio,sabanas,sabanascan,sabanasprecio,limpieza,limpiezacan,limpiezaprecio,azafata,azafatacan,azafataprecio,patron,patroncan,patronprecio,comida,comidacan,comidaprecio,pservicio,pserviciocan,pservicioprecio,catering,cateringcan,cateringprecio,vajilla,vajillacan,vajillaprecio,pseguridad,pseguridadcan,pseguridadprecio,bar,barcan,barprecio,espectaculo,espectaculocan,espectaculoprecio,discoteca,discotecacan,discotecaprecio,chofer,chofercan,choferprecio,fotografo,fotografocan,fotografoprecio,skipper,skippercan,skipperprecio,idpais,idzona,fecdesembarque,anulacion1,dtoanulacion1,anulacion2,anulacion22,dtoanulacion2,anulacion3,dtoanulacion3,clasetitulo,total,totalservicios,totaldto,rpax,idperiodo,preciopax,preciobarco) " & _
                "VALUES " & _
                "(@idbarco,@idcliente,@idfpago,@idestado,@idpuertobase,@idevento,@bloquear,@fecreserva,@pccntacto,@fecembarque,@idpuertoembarque,@dfecha,@hfecha,@adultos,@ninos,@titulacion,@fianza,@ruta,@dtoanticipado,@dtocliente,@dto2s,@dto3s,@dto4s,@dtomax,@fecanulacion,@importeanulacion,@diasanulacion,@idpropietario,@precioalquilerpropi,@precioventapropi,@obspropi,@obs,@taltadfecha,@talta2dfecha,@taltahfecha,@talta2hfecha,@taltadia,@taltamedio,@taltasemana,@taltafinsemana,@tmediadfecha,@tmedia2dfecha,@tmediahfecha,@tmedia2hfecha,@tmediadia,@tmediamedio,@tmediasemana,@tmediafinsemana,@tbajadfecha,@tbaja2dfecha,@tbajahfecha,@tbaja2hfecha,@tbajadia,@tbajamedio,@tbajasemana,@tbajafinsemana,@trestodfecha,@tresto2dfecha,@trestohfecha,@tresto2hfecha,@trestodia,@trestomedio,@trestosemana,@trestofinsemana,@fueraborda,@fuerabordacan,@fuerabrdaprecio,@limpiezaf,@limpiezafcan,@limpiezafprecio,@carburante,@carburantecan,@carburanteprecio,@sabanas,@sabanascan,@sabanasprecio,@limpieza,@limpiezacan,@limpiezaprecio,@azafata,@azafatacan,@azafataprecio,@patron,@patroncan,@patronprecio,@comida,@comidacan,@comidaprecio,@pservicio,@pserviciocan,@pservicioprecio,@catering,@cateringcan,@cateringprecio,@vajilla,@vajillacan,@vajillaprecio,@pseguridad,@pseguridadcan,@pseguridadprecio,@bar,@barcan,@barprecio,@espectaculo,@espectaculocan,@espectaculoprecio,@discoteca,@discotecacan,@discotecaprecio,@chofer,@chofercan,@choferprecio,@fotografo,@fotografocan,@fotografoprecio,@skipper,@skippercan,@skipperprecio,@idpais,@idzona,@fecdesembarque,@anulacion1,@dtoanulacion1,@anulacion2,@anulacion22,@dtoanulacion2,@anulacion3,@dtoanulacion3,@clasetitulo,@total,@totalservicios,@totaldto,@rpax,@idperiodo,@preciopax,@preciobarco) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoDiaCharter(@ejercicio int = 0,@fecha datetime = '1900-01-01',@temporada nvarchar(250) = '',@dia money = " & _
                "0,@medio money = 0,@semana money = 0,@fin money = 0,@dto float = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO diacharter " & _
                "(ejercicio,fecha,temporada,dia,medio,semana,fin,dto) VALUES (@ejercicio,@fecha,@temporada,@dia,@medio,@semana,@fin,@dto) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoPaxCharter(@idcliente int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@fianza " & _
                "money = 0,@importe money = 0,@idestado int = 0,@fecreserva datetime = '1900-01-01',@pcontacto nvarchar(250) = '',@fanulacion datetime = " & _
                "'1900-01-01',@importeanulacion money = 0,@facturara int = 0,@idfpago int = 0,@dto float = 0,@obs nvarchar(1000) = '',@nreserva int = " & _
                "0,@localizador nvarchar(250) = '',@impservicios money = 0,@nli int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO paxcharter " & _
                "(idcliente,ejercicio,idcentro,serie,numero,fianza,importe,idestado,fecreserva,pcontacto,fanulacion,importeanulacion,facturara,idfpago,dto,obs,nreserva,localizador,impservicios,nli) " & _
                "VALUES " & _
                "(@idcliente,@ejercicio,@centro,@serie,@numero,@fianza,@importe,@idestado,@fecreserva,@pcontacto,@fanulacion,@importeanulacion,@facturara,@idfpago,@dto,@obs,@nreserva,@localizador,@impservicios,@nli) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoVentasMes(@Ejercicio int = 0,@mes1 money = 0,@mes2 money = 0,@mes3 money = 0,@mes4 money = 0,@mes5 money = " & _
                "0,@mes6 money = 0,@mes7 money = 0,@mes8 money = 0,@mes9 money = 0,@mes10 money = 0,@mes11 money = 0,@mes12 money = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON INSERT INTO ventasmes (ejercicio,mes1,mes2,mes3,mes4,mes5,mes6,mes7,mes8,mes9,mes10,mes11,mes12) VALUES " & _
                "(@Ejercicio,@mes1,@mes2,@mes3,@mes4,@mes5,@mes6,@mes7,@mes8,@mes9,@mes10,@mes11,@mes12) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaAlumcur(@idcodigo int = 0,@idcurso nvarchar(250) = '',@alumno int = 0,@convocatoria int = " & _
                "0,@gestiontitulo bit = 0,@idtitulo int = 0,@tasa1 money = 0,@tasa2 money = 0,@tasa3 money = 0,@certificado1 money = 0,@certificado2 money = " & _
                "0,@certificado3 money = 0,@fecha1 datetime = '1900-01-01',@fecha2 datetime = '1900-01-01',@fecha3 datetime = '1900-01-01',@fecha4 datetime " & _
                "= '1900-01-01',@fecha5 datetime = '1900-01-01',@fecha6 datetime = '1900-01-01',@obs nvarchar(1000) = '',@dato1 int = 0,@dato2 int = " & _
                "0,@preciopagar money = 0,@lugarexamen nvarchar(250) = '',@entrega money = 0,@idagente int = 0,@comision money = 0,@idfpago int = " & _
                "0,@fechapago datetime = '1900-01-01',@tipogestion int = 0,@dato3 bit = 0,@dato4 bit = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE alumcur " & _
                "SET idcurso = @idcurso,alumno = @alumno,convocatoria = @convocatoria,gestiontitulo = @gestiontitulo,idtitulo = @idtitulo,tasa1 = " & _
                "@tasa1,tasa2 = @tasa2,tasa3 = @tasa3,certificado1 = @certificado1,certificado2 = @certificado2,certificado3 = @certificado3,fecha1 = " & _
                "@fecha1,fecha2 = @fecha2,fecha3 = @fecha3,fecha4 = @fecha4,fecha5 = @fecha5,fecha6 = @fecha6,obs = @obs,dato1 = @dato1,dato2 = " & _
                "@dato2,preciopagar = @preciopagar,lugarexamen = @lugarexamen,entrega = @entrega,idagente = @idagente,comision = @comision,idfpago = " & _
                "@idfpago,fechapago = @fechapago,tipogestion = @tipogestion,dato3 = @dato3,dato4 = @dato4 WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaAlumno(@idalumno numeric(18,0) = 0,@nombre nvarchar(250) = '',@apellido1 nvarchar(250) = '',@apellido2 " & _
                "nvarchar(250) = '',@cif nvarchar(250) = '',@fechaalta datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@idtipocliente int = " & _
                "0,@idformadepago int = 0,@cuentacontable nvarchar(250) = '',@bloquear bit = 0,@dtohabitual float = 0,@dtopp float = 0,@facturara " & _
                "numeric(18,0) = 0,@idagente int = 0,@comision float = 0,@sexo int = 0,@profesion nvarchar(250) = '',@fnacimiento datetime = " & _
                "'1900-01-01',@lugar nvarchar(250) = '',@direccion nvarchar(250) = '',@cpostal nvarchar(250) = '',@poblacion nvarchar(250) = '',@provincia " & _
                "nvarchar(250) = '',@pais nvarchar(250) = '',@numero nvarchar(250) = '',@escalera nvarchar(250) = '',@piso nvarchar(250) = '',@puerta " & _
                "nvarchar(250) = '',@contacto nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@email nvarchar(250) = '',@extension " & _
                "nvarchar(250) = '',@banco nvarchar(250) = '',@bancoccc nvarchar(250) = '',@bancodireccion nvarchar(250) = '',@bancopoblacion nvarchar(250) " & _
                "= '',@bancoprovincia nvarchar(250) = '',@bancopais nvarchar(250) = '',@bancotelefono nvarchar(250) = '',@bancofax nvarchar(250) = " & _
                "'',@bancocontacto nvarchar(250) = '',@bancoobs nvarchar(250) = '',@telefono2 nvarchar(250) = '',@telefono3 nvarchar(250) = '',@telefono4 " & _
                "nvarchar(250) = '',@telefono5 nvarchar(250) = '',@telefono6 nvarchar(250) = '',@movil nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE alumno SET nombre = @nombre,apellido1 = @apellido1,apellido2 = @apellido2,cif = @cif,fechaalta = @fechaalta,observaciones = " & _
                "@observaciones,idtipocliente = @idtipocliente,idformadepago = @idformadepago,cuentacontable = @cuentacontable,bloquear = " & _
                "@bloquear,dtohabitual = @dtohabitual,dtopp = @dtopp,facturara = @facturara,idagente = @idagente,comision = @comision,sexo = @sexo,profesion " & _
                "= @profesion,fnacimiento = @fnacimiento,lugar = @lugar,direccion = @direccion,cpostal = @cpostal,poblacion = @poblacion,provincia = " & _
                "@provincia,pais = @pais,numero = @numero,escalera = @escalera,piso = @piso,puerta = @puerta,contacto = @contacto,telefono = @telefono,fax = " & _
                "@fax,email = @email,extension = @extension,banco = @banco,bancoccc = @bancoccc,bancodireccion = @bancodireccion,bancopoblacion = " & _
                "@bancopoblacion,bancoprovincia = @bancoprovincia,bancopais = @bancopais,bancotelefono = @bancotelefono,bancofax = @bancofax,bancocontacto = " & _
                "@bancocontacto,bancoobs = @bancoobs,telefono2 = @telefono2,telefono3 = @telefono3,telefono4 = @telefono4,telefono5 = @telefono5,telefono6 = " & _
                "@telefono6,movil = @movil WHERE idalumno = @idalumno RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaConvocatoria(@Codigo int = 0,@idtitulo int = 0,@nconvocatoria int = 0,@lugar nvarchar(250) = '',@ciudad " & _
                "nvarchar(250) = '',@fecha datetime = '1900-01-01',@fecinicioma datetime = '1900-01-01',@fecfinma datetime = '1900-01-01',@ejercicio int = " & _
                "0,@plazas int = 0,@idestado int = 0,@observaciones nvarchar(1000) = '',@tasa1 money = 0,@tasa2 money = 0,@tasa3 money = 0,@tasa4 money = " & _
                "0,@tasa5 money = 0,@gestion money = 0,@certificado money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE convocatoria SET idtitulo = " & _
                "@idtitulo,nconvocatoria = @nconvocatoria,lugar = @lugar,ciudad = @ciudad,fecha = @fecha,fecinicioma = @fecinicioma,fecfinma = " & _
                "@fecfinma,ejercicio = @ejercicio,plazas = @plazas,idestado = @idestado,observaciones = @observaciones,tasa1 = @tasa1,tasa2 = @tasa2,tasa3 = " & _
                "@tasa3,tasa4 = @tasa4,tasa5 = @tasa5,gestion = @gestion,certificado = @certificado WHERE idcodigo = @Codigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCurso(@idcodigo int = 0,@referencia nvarchar(250) = '',@idtitulo int = 0,@idtipo int = 0,@fecinicio " & _
                "datetime = '1900-01-01',@fecfin datetime = '1900-01-01',@lugar nvarchar(250) = '',@importe money = 0,@promocion money = 0,@creditos int = " & _
                "0,@practicas nvarchar(250) = '',@horario nvarchar(250) = '',@idestado int = 0,@fpago int = 0,@observaciones nvarchar(1000) = " & _
                "'',@idinstructor int = 0,@convocatoria int = 0,@tasa money = 0,@gestion money = 0,@certificado money = 0,@tramite money = 0,@vale money = " & _
                "0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE curso SET referencia = @referencia,idtitulo = @idtitulo,idtipo = @idtipo,fecinicio = " & _
                "@fecinicio,fecfin = @fecfin,lugar = @lugar,importe = @importe,promocion = @promocion,creditos = @creditos,practicas = @practicas,horario = " & _
                "@horario,idestado = @idestado,fpago = @fpago,observaciones = @observaciones,idinstructor = @idinstructor,convocatoria = @convocatoria,tasa " & _
                "= @tasa,gestion = @gestion,certificado = @certificado,tramite = @tramite,vale = @vale WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaLineaPractica(@idcurso int = 0,@idpractica int = 0,@creditos int = 0,@idfp int = 0,@obs nvarchar(1000) = " & _
                "'',@referencia nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE lineapractica SET creditos = @creditos,idfp = @idfp,obs = " & _
                "@obs,referencia = @referencia WHERE idcurso = @idcurso AND idpractica = @idpractica RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraAlumcur(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM alumcur WHERE idcodigo = @idCodigo",
            "CREATE PROCEDURE  gestion_BorraAlumno(@Codigo numeric(18,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM alumno WHERE idalumno = " & _
                "@Codigo",
            "CREATE PROCEDURE  gestion_BorraCurso(@idCodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM curso WHERE idcodigo = @idCodigo",
            "CREATE PROCEDURE  gestion_BorraLineaPractica(@referencia nvarchar(250) = '',@idpractica int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE " & _
                "FROM lineapractica WHERE referencia = @referencia AND idpractica = @idpractica",
            "CREATE PROCEDURE  gestion_ExisteAlumno(@Codigo int = 0,@Existe int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Existe = (SELECT " & _
                "COUNT(*) FROM alumno WHERE idalumno = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreAlumno(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT,@Apellido1 nvarchar(250) = '' OUTPUT,@Apellido2 " & _
                "nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Nombre = nombre,@Apellido1 = apellido1,@Apellido2 = apellido2 FROM " & _
                "alumno WHERE idalumno = @Codigo",
            "CREATE PROCEDURE  gestion_LeeNombrePractica(@Codigo int = 0,@Nombre varchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre " & _
                "= (SELECT descripcion FROM practica WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_NuevaConvocatoria(@idtitulo int = 0,@nconvocatoria int = 0,@lugar nvarchar(250) = '',@ciudad nvarchar(250) = " & _
                "'',@fecha datetime = '1900-01-01',@fecinicioma datetime = '1900-01-01',@fecfinma datetime = '1900-01-01',@ejercicio int = 0,@plazas int = " & _
                "0,@idestado int = 0,@observaciones nvarchar(1000) = '',@tasa1 money = 0,@tasa2 money = 0,@tasa3 money = 0,@tasa4 money = 0,@tasa5 money = " & _
                "0,@gestion money = 0,@certificado money = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO convocatoria " & _
                "(idtitulo,nconvocatoria,lugar,ciudad,fecha,fecinicioma,fecfinma,ejercicio,plazas,idestado,observaciones,tasa1,tasa2,tasa3,tasa4,tasa5,gestion,certificado) " & _
                "VALUES " & _
                "(@idtitulo,@nconvocatoria,@lugar,@ciudad,@fecha,@fecinicioma,@fecfinma,@ejercicio,@plazas,@idestado,@observaciones,@tasa1,@tasa2,@tasa3,@tasa4,@tasa5,@gestion,@certificado) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaLineaPractica(@idcurso int = 0,@idpractica int = 0,@creditos int = 0,@idfp int = 0,@obs nvarchar(1000) = " & _
                "'',@referencia nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO lineapractica " & _
                "(idcurso,idpractica,creditos,idfp,obs,referencia) VALUES (@idcurso,@idpractica,@creditos,@idfp,@obs,@referencia) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevaPractica(@descripcion nvarchar(250) = '',@importe money = 0,@creditos float = 0,@imagen nvarchar(250) = " & _
                "'',@observaciones nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO practica " & _
                "(descripcion,importe,creditos,imagen,observaciones) VALUES (@descripcion,@importe,@creditos,@imagen,@observaciones) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaTasa(@Descripcion nvarchar(250) = '',@importe money = 0,@idtitulo int = 0,@ejercicio int = 0,@imagen " & _
                "nvarchar(250) = '',@fecha datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@lugar nvarchar(250) = '',@idestado int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO tasa (descripcion,importe,idtitulo,ejercicio,imagen,fecha,observaciones,lugar,idestado) VALUES " & _
                "(@Descripcion,@importe,@idtitulo,@ejercicio,@imagen,@fecha,@observaciones,@lugar,@idestado) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_ActualizaCambioAstilleroEmbarcacion(@idcodigo int = 0,@idastillero int = 0,@idpuerto int = 0) WITH ENCRYPTION AS " & _
                "SET NOCOUNT ON UPDATE embarcacion SET idastillero = @idastillero,idpuerto = @idpuerto WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCambioCla(@idcodigo int = 0,@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@idpropietario " & _
                "int = 0,@idexplotador int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@dni bit = 0,@consetimiento bit = " & _
                "0,@escritura bit = 0,@propiedad bit = 0,@baja bit = 0,@unico bit = 0,@tasa bit = 0,@especial bit = 0,@explotacion bit = 0,@propietario bit " & _
                "= 0,@acreedor bit = 0,@motor bit = 0,@senalizacion bit = 0,@otros bit = 0,@autoriza nvarchar(250) = '',@dniautoriza nvarchar(250) = " & _
                "'',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 nvarchar(250) = " & _
                "'',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = 0,@cta nvarchar(250) " & _
                "= '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie " & _
                "char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON UPDATE cambiocla SET fecsolicitud = @fecsolicitud,tiposolicitud = @tiposolicitud,idpropietario = " & _
                "@idpropietario,idexplotador = @idexplotador,idapoderado = @idapoderado,idbuque = @idbuque,observaciones = @observaciones,dni = " & _
                "@dni,consetimiento = @consetimiento,escritura = @escritura,propiedad = @propiedad,baja = @baja,unico = @unico,tasa = @tasa,especial = " & _
                "@especial,explotacion = @explotacion,propietario = @propietario,acreedor = @acreedor,motor = @motor,senalizacion = @senalizacion,otros = " & _
                "@otros,autoriza = @autoriza,dniautoriza = @dniautoriza,ubicada = @ubicada,distrito = @distrito,zona = @zona,tiempo = @tiempo,nombre1 = " & _
                "@nombre1,nombre2 = @nombre2,nombre3 = @nombre3,nombre4 = @nombre4,idcita = @idcita,idestado = @idestado,cta = @cta,pagado = @pagado,fecpago " & _
                "= @fecpago,entregado = @entregado,importe = @importe,ejercicio = @ejercicio,idcentro = @centro,serie = @serie,numero = @numero,idfpago = " & _
                "@idfpago,idcaja = @idcaja,idusuario = @idusuario,idarticulo = @idarticulo WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCambioClasificacionEmbarcacion(@idcodigo int = 0,@idclasificacion int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON UPDATE embarcacion SET idclasificacion = @idclasificacion WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaCosteEmbarcacion(@idcodigo int = 0,@idembarcacion int = 0,@preciocompra money = 0,@formaadquisicion int " & _
                "= 0,@pagoleasing money = 0,@vida float = 0,@diaspersonal float = 0,@dietapersonal money = 0,@costeseguro money = 0,@otroseguro money = " & _
                "0,@impuestoitb money = 0,@impuesto2 money = 0,@impuesto3 money = 0,@otroimpuesto money = 0,@carburante money = 0,@mantenimiento money = " & _
                "0,@reparaciones money = 0,@estructural money = 0,@comercializacion money = 0,@otroestructural money = 0,@otrogasto money = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE costeembarcacion SET idembarcacion = @idembarcacion,preciocompra = @preciocompra,formaadquisicion = " & _
                "@formaadquisicion,pagoleasing = @pagoleasing,vida = @vida,diaspersonal = @diaspersonal,dietapersonal = @dietapersonal,costeseguro = " & _
                "@costeseguro,otroseguro = @otroseguro,impuestoitb = @impuestoitb,impuesto2 = @impuesto2,impuesto3 = @impuesto3,otroimpuesto = " & _
                "@otroimpuesto,carburante = @carburante,mantenimiento = @mantenimiento,reparaciones = @reparaciones,estructural = " & _
                "@estructural,comercializacion = @comercializacion,otroestructural = @otroestructural,otrogasto = @otrogasto WHERE idcodigo = @idcodigo " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaDatosSeguridad(@idcodigo int = 0,@idcontrato int = 0,@idembarcacion int = 0,@nli int = 0,@idarticulo int " & _
                "= 0,@idmodelo int = 0,@idmarca int = 0,@nserie nvarchar(250) = '',@marina int = 0,@fentrada datetime = '1900-01-01',@localizacion " & _
                "nvarchar(250) = '',@fecproxima datetime = '1900-01-01',@cantidad float = 0,@fecaducidad datetime = '1900-01-01',@fecompra datetime = " & _
                "'1900-01-01',@nregistro nvarchar(250) = '',@fecultimarevision datetime = '1900-01-01',@concepto nvarchar(250) = '',@normais nvarchar(250) = " & _
                "'',@mmsi nvarchar(250) = '',@codigo nvarchar(250) = '',@acepta bit = 0,@fecambiobateria datetime = '1900-01-01',@importe money = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE datosseguridad SET idcontrato = @idcontrato,idembarcacion = @idembarcacion,nli = @nli,idarticulo = " & _
                "@idarticulo,idmodelo = @idmodelo,idmarca = @idmarca,nserie = @nserie,marina = @marina,fentrada = @fentrada,localizacion = " & _
                "@localizacion,fecproxima = @fecproxima,cantidad = @cantidad,fecaducidad = @fecaducidad,fecompra = @fecompra,nregistro = " & _
                "@nregistro,fecultimarevision = @fecultimarevision,concepto = @concepto,normais = @normais,mmsi = @mmsi,codigo = @codigo,acepta = " & _
                "@acepta,fecambiobateria = @fecambiobateria,importe = @importe WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaEmbarcacion(@idcodigo int = 0,@nombre nvarchar(250) = '',@idlista int = 0,@matricula nvarchar(250) = " & _
                "'',@folio nvarchar(250) = '',@ano int = 0,@idbandera int = 0,@idpuerto int = 0,@nombreembarcacion nvarchar(250) = '',@eslora nvarchar(250) " & _
                "= '',@manga nvarchar(250) = '',@puntal nvarchar(250) = '',@trb nvarchar(250) = '',@idcasco int = 0,@motores nvarchar(250) = '',@potencia " & _
                "nvarchar(250) = '',@idmarcamotores int = 0,@idpropietario int = 0,@despacho nvarchar(250) = '',@nueva bit = 0,@personas int = " & _
                "0,@idcombustible int = 0,@idcategoria int = 0,@iduso int = 0,@idtipomotor int = 0,@idestado int = 0,@idcategorianavegacion int = " & _
                "0,@idcaladero int = 0,@codigobuque nvarchar(250) = '',@fecsituacion datetime = '1900-01-01',@fecentradaservicio datetime = " & _
                "'1900-01-01',@idtipobarco int = 0,@actividad nvarchar(250) = '',@botes int = 0,@transportepeligrosas nvarchar(250) = '',@imagen1 " & _
                "nvarchar(250) = '',@imagen2 nvarchar(250) = '',@imagen3 nvarchar(250) = '',@imagen4 nvarchar(250) = '',@imagen5 nvarchar(250) = " & _
                "'',@idactividad int = 0,@Calado nvarchar(250) = '',@Timón nvarchar(250) = '',@Baños nvarchar(250) = '',@depositoagua nvarchar(250) = " & _
                "'',@transmision nvarchar(250) = '',@equipamiento nvarchar(250) = '',@modelo nvarchar(250) = '',@modelomotor nvarchar(250) = " & _
                "'',@desplazamiento nvarchar(250) = '',@depositocombustible nvarchar(250) = '',@homologacion nvarchar(250) = '',@cargamax nvarchar(250) = " & _
                "'',@cocinagas bit = 0,@cabinahabi bit = 0,@camaraflotabi bit = 0,@idpuertoatraque int = 0,@nib nvarchar(250) = '',@matriculareser " & _
                "nvarchar(250) = '',@nconstruccion nvarchar(250) = '',@idpuertoconstruc int = 0,@arqueogt nvarchar(250) = '',@idpuertobase int = " & _
                "0,@catdiseno nvarchar(250) = '',@idzonanavegacion int = 0,@modulo nvarchar(250) = '',@nseriemotor nvarchar(250) = '',@rpmmotor " & _
                "nvarchar(250) = '',@personasmax int = 0,@arqueo nvarchar(250) = '',@marca nvarchar(250) = '',@tripulacion int = 0,@idastillero int = " & _
                "0,@idadministrador int = 0,@idtitular int = 0,@idexplotador int = 0,@numerobastido nvarchar(250) = '',@asientos nvarchar(250) = " & _
                "'',@idnaviero int = 0,@idastillerodestino int = 0,@idtipoelectrogeno1 int = 0,@idtipoelectrogeno2 int = 0,@idtipoelectrogeno3 int = " & _
                "0,@idtipoelectrogeno4 int = 0,@idtipoelectrogeno5 int = 0,@bombaselectricas nvarchar(250) = '',@bombamotor nvarchar(250) = '',@bombamanual " & _
                "nvarchar(250) = '',@sistemaci nvarchar(250) = '',@detectorgas nvarchar(250) = '',@extintor21b nvarchar(250) = '',@extintor34b nvarchar(250) " & _
                "= '',@extintor55b nvarchar(250) = '',@extintorotros nvarchar(250) = '',@extractorgas nvarchar(250) = '',@baldes nvarchar(250) = " & _
                "'',@achicador nvarchar(250) = '',@balsas bit = 0,@chalecos nvarchar(250) = '',@aros nvarchar(250) = '',@arosluz nvarchar(250) = " & _
                "'',@bengalas nvarchar(250) = '',@senaleslumi nvarchar(250) = '',@cohetes nvarchar(250) = '',@senalelumiflo nvarchar(250) = '',@babor " & _
                "nvarchar(250) = '',@estribor nvarchar(250) = '',@tope nvarchar(250) = '',@alcance nvarchar(250) = '',@horizonte nvarchar(250) = " & _
                "'',@linterna nvarchar(250) = '',@lineasfondeo nvarchar(250) = '',@anclas nvarchar(250) = '',@estachas nvarchar(250) = '',@inflador " & _
                "nvarchar(250) = '',@canaemergencia nvarchar(250) = '',@botiquin nvarchar(250) = '',@bichero nvarchar(250) = '',@remos nvarchar(250) = " & _
                "'',@barometro nvarchar(250) = '',@bocina nvarchar(250) = '',@campana nvarchar(250) = '',@cartas nvarchar(250) = '',@codbanderas " & _
                "nvarchar(250) = '',@codsenales nvarchar(250) = '',@compas nvarchar(250) = '',@compasmar nvarchar(250) = '',@compaspun nvarchar(250) = " & _
                "'',@coredera nvarchar(250) = '',@cronometro nvarchar(250) = '',@diario nvarchar(250) = '',@espejo nvarchar(250) = '',@linternaestanca " & _
                "nvarchar(250) = '',@pabellon nvarchar(250) = '',@prismaticos nvarchar(250) = '',@regla nvarchar(250) = '',@reflector nvarchar(250) = " & _
                "'',@sextante nvarchar(250) = '',@tablilladesvios nvarchar(250) = '',@transportador nvarchar(250) = '',@vhf nvarchar(250) = '',@rbl " & _
                "nvarchar(250) = '',@respondedor nvarchar(250) = '',@vhfportatil nvarchar(250) = '',@mf nvarchar(250) = '',@navtex nvarchar(250) = '',@gps " & _
                "nvarchar(250) = '',@radar nvarchar(250) = '',@sonda nvarchar(250) = '',@observaciones nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON UPDATE embarcacion SET nombre = @nombre,idlista = @idlista,matricula = @matricula,folio = @folio,ano = @ano,idbandera = " & _
                "@idbandera,idpuerto = @idpuerto,nombreembarcacion = @nombreembarcacion,eslora = @eslora,manga = @manga,puntal = @puntal,trb = @trb,idcasco " & _
                "= @idcasco,motores = @motores,potencia = @potencia,idmarcamotores = @idmarcamotores,idpropietario = @idpropietario,despacho = " & _
                "@despacho,nueva = @nueva,personas = @personas,idcombustible = @idcombustible,idcategoria = @idcategoria,iduso = @iduso,idtipomotor = " & _
                "@idtipomotor,idestado = @idestado,idcategorianavegacion = @idcategorianavegacion,idcaladero = @idcaladero,codigobuque = " & _
                "@codigobuque,fecsituacion = @fecsituacion,fecentradaservicio = @fecentradaservicio,idtipobarco = @idtipobarco,actividad = @actividad,botes " & _
                "= @botes,transportepeligrosas = @transportepeligrosas,imagen1 = @imagen1,imagen2 = @imagen2,imagen3 = @imagen3,imagen4 = @imagen4,imagen5 = " & _
                "@imagen5,idactividad = @idactividad,calado = @Calado,timón = @Timón,baños = @Baños,depositoagua = @depositoagua,transmision = " & _
                "@transmision,equipamiento = @equipamiento,modelo = @modelo,modelomotor = @modelomotor,desplazamiento = @desplazamiento,depositocombustible " & _
                "= @depositocombustible,homologacion = @homologacion,cargamax = @cargamax,cocinagas = @cocinagas,cabinahabi = @cabinahabi,camaraflotabi = " & _
                "@camaraflotabi,idpuertoatraque = @idpuertoatraque,nib = @nib,matriculareser = @matriculareser,nconstruccion = " & _
                "@nconstruccion,idpuertoconstruc = @idpuertoconstruc,arqueogt = @arqueogt,idpuertobase = @idpuertobase,catdiseno = " & _
                "@catdiseno,idzonanavegacion = @idzonanavegacion,modulo = @modulo,nseriemotor = @nseriemotor,rpmmotor = @rpmmotor,personasmax = " & _
                "@personasmax,arqueo = @arqueo,marca = @marca,tripulacion = @tripulacion,idastillero = @idastillero,idadministrador = " & _
                "@idadministrador,idtitular = @idtitular,idexplotador = @idexplotador,numerobastido = @numerobastido,asientos = @asientos,idnaviero = " & _
                "@idnaviero,idastillerodestino = @idastillerodestino,idtipoelectrogeno1 = @idtipoelectrogeno1,idtipoelectrogeno2 = " & _
                "@idtipoelectrogeno2,idtipoelectrogeno3 = @idtipoelectrogeno3,idtipoelectrogeno4 = @idtipoelectrogeno4,idtipoelectrogeno5 = " & _
                "@idtipoelectrogeno5,bombaselectricas = @bombaselectricas,bombamotor = @bombamotor,bombamanual = @bombamanual,sistemaci = " & _
                "@sistemaci,detectorgas = @detectorgas,extintor21b = @extintor21b,extintor34b = @extintor34b,extintor55b = @extintor55b,extintorotros = " & _
                "@extintorotros,extractorgas = @extractorgas,baldes = @baldes,achicador = @achicador,balsas = @balsas,chalecos = @chalecos,aros = " & _
                "@aros,arosluz = @arosluz,bengalas = @bengalas,senaleslumi = @senaleslumi,cohetes = @cohetes,senalelumiflo = @senalelumiflo,babor = " & _
                "@babor,estribor = @estribor,tope = @tope,alcance = @alcance,horizonte = @horizonte,linterna = @linterna,lineasfondeo = @lineasfondeo,anclas " & _
                "= @anclas,estachas = @estachas,inflador = @inflador,canaemergencia = @canaemergencia,botiquin = @botiquin,bichero = @bichero,remos = " & _
                "@remos,barometro = @barometro,bocina = @bocina,campana = @campana,cartas = @cartas,codbanderas = @codbanderas,codsenales = " & _
                "@codsenales,compas = @compas,compasmar = @compasmar,compaspun = @compaspun,coredera = @coredera,cronometro = @cronometro,diario = " & _
                "@diario,espejo = @espejo,linternaestanca = @linternaestanca,pabellon = @pabellon,prismaticos = @prismaticos,regla = @regla,reflector = " & _
                "@reflector,sextante = @sextante,tablilladesvios = @tablilladesvios,transportador = @transportador,vhf = @vhf,rbl = @rbl,respondedor = " & _
                "@respondedor,vhfportatil = @vhfportatil,mf = @mf,navtex = @navtex,gps = @gps,radar = @radar,sonda = @sonda,observaciones = @observaciones " & _
                "WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaExpediente(@idcodigo int = 0,@idbuque int = 0,@idcliente int = 0,@idclienterepre int = 0,@descripcion " & _
                "nvarchar(250) = '',@idpropietario int = 0,@idpropietariorepre int = 0,@idexplotador int = 0,@idexplotadorepre int = 0,@idapoderado int = " & _
                "0,@idapoderadorepre int = 0,@idtituloembarcacion int = 0,@fecaducidadtitulo datetime = '1900-01-01',@despacho nvarchar(250) = " & _
                "'',@feciniciotitulo datetime = '1900-01-01',@fecfintitulo datetime = '1900-01-01',@idcontrato int = 0,@feciniciocontrato datetime = " & _
                "'1900-01-01',@fecfincontrato datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@seguro bit = 0,@idseguro int = 0,@fecinicioseguro " & _
                "datetime = '1900-01-01',@fecfinseguro datetime = '1900-01-01',@valorasegurado nvarchar(250) = '',@notas nvarchar(250) = '',@cerseguridad " & _
                "bit = 0,@cerseguridadinicio datetime = '1900-01-01',@cerseguridadfin datetime = '1900-01-01',@cohetes bit = 0,@cohetesinicio datetime = " & _
                "'1900-01-01',@cohetefin datetime = '1900-01-01',@bengalas bit = 0,@bengalasinicio datetime = '1900-01-01',@bengalafin datetime = " & _
                "'1900-01-01',@navegabilidad bit = 0,@navagabilidadinicio datetime = '1900-01-01',@navegabilidadfin datetime = '1900-01-01',@materialnautico " & _
                "bit = 0,@materialnauticoinicio datetime = '1900-01-01',@materialnauticofin datetime = '1900-01-01',@radio bit = 0,@radioinicio datetime = " & _
                "'1900-01-01',@radiofin datetime = '1900-01-01',@radiobaliza bit = 0,@radiobalizainicio datetime = '1900-01-01',@radiobalizafin datetime = " & _
                "'1900-01-01',@hidroestatico bit = 0,@hidroestaticoinicio datetime = '1900-01-01',@hidroestaticofin datetime = '1900-01-01',@balsas bit = " & _
                "0,@balsasinicio datetime = '1900-01-01',@balsasfin datetime = '1900-01-01',@tablilla bit = 0,@tablillainicio datetime = " & _
                "'1900-01-01',@tablillafin datetime = '1900-01-01',@franco bit = 0,@francoinicio datetime = '1900-01-01',@francofin datetime = " & _
                "'1900-01-01',@sanitario bit = 0,@sanitarioinicio datetime = '1900-01-01',@sanitariofin datetime = '1900-01-01',@anual bit = 0,@anualinicio " & _
                "datetime = '1900-01-01',@anualfin datetime = '1900-01-01',@pesca bit = 0,@pescainicio datetime = '1900-01-01',@pescafin datetime = " & _
                "'1900-01-01',@certificado16 bit = 0,@certificado16inicio datetime = '1900-01-01',@certificado16fin datetime = '1900-01-01',@certificado17 " & _
                "bit = 0,@certificado17inicio datetime = '1900-01-01',@certificado17fin datetime = '1900-01-01',@certificado18 bit = 0,@certificado18inicio " & _
                "datetime = '1900-01-01',@certificado18fin datetime = '1900-01-01',@certificado19 bit = 0,@certificado19inicio datetime = " & _
                "'1900-01-01',@certificado19fin datetime = '1900-01-01',@certificado20 bit = 0,@certificado20inicio datetime = " & _
                "'1900-01-01',@certificado20fin datetime = '1900-01-01',@certificado21 bit = 0,@certificado21inicio datetime = " & _
                "'1900-01-01',@certificado21fin datetime = '1900-01-01',@certificado22 bit = 0,@certificado22inicio datetime = " & _
                "'1900-01-01',@certificado22fin datetime = '1900-01-01',@certificado23 bit = 0,@certificado23inicio datetime = " & _
                "'1900-01-01',@certificado23fin datetime = '1900-01-01',@certificado24 bit = 0,@certificado24inicio datetime = " & _
                "'1900-01-01',@certificado24fin datetime = '1900-01-01',@certificado25 bit = 0,@certificado25inicio datetime = " & _
                "'1900-01-01',@certificado25fin datetime = '1900-01-01',@certificado26 bit = 0,@certificado26inicio datetime = " & _
                "'1900-01-01',@certificado26fin datetime = '1900-01-01',@certificado27 bit = 0,@certificado27inicio datetime = " & _
                "'1900-01-01',@certificado27fin datetime = '1900-01-01',@certificado28 bit = 0,@certificado28inicio datetime = " & _
                "'1900-01-01',@certificado28fin datetime = '1900-01-01',@certificado29 bit = 0,@certificado29inicio datetime = " & _
                "'1900-01-01',@certificado29fin datetime = '1900-01-01',@imagen1 nvarchar(250) = '',@imagen2 nvarchar(250) = '',@imagen3 nvarchar(250) = " & _
                "'',@imagen4 nvarchar(250) = '',@imagen5 nvarchar(250) = '',@baja bit = 0,@fecbaja datetime = '1900-01-01',@motivobaja nvarchar(250) = " & _
                "'',@fecha datetime = '1900-01-01',@idcategorianavegacion int = 0,@idcaladero int = 0,@idpuretobase int = 0,@idmodalidad int = 0,@idcenso " & _
                "int = 0,@fecsituacion datetime = '1900-01-01',@fecentradaservicio datetime = '1900-01-01',@idcita int = 0,@idestado int = 0,@cta " & _
                "nvarchar(250) = '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@idcentro " & _
                "int = 0,@serie char(4) = '',@numero int = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE expediente SET idbuque = @idbuque,idcliente = @idcliente,idclienterepre = @idclienterepre,descripcion = " & _
                "@descripcion,idpropietario = @idpropietario,idpropietariorepre = @idpropietariorepre,idexplotador = @idexplotador,idexplotadorepre = " & _
                "@idexplotadorepre,idapoderado = @idapoderado,idapoderadorepre = @idapoderadorepre,idtituloembarcacion = " & _
                "@idtituloembarcacion,fecaducidadtitulo = @fecaducidadtitulo,despacho = @despacho,feciniciotitulo = @feciniciotitulo,fecfintitulo = " & _
                "@fecfintitulo,idcontrato = @idcontrato,feciniciocontrato = @feciniciocontrato,fecfincontrato = @fecfincontrato,observaciones = " & _
                "@observaciones,seguro = @seguro,idseguro = @idseguro,fecinicioseguro = @fecinicioseguro,fecfinseguro = @fecfinseguro,valorasegurado = " & _
                "@valorasegurado,notas = @notas,cerseguridad = @cerseguridad,cerseguridadinicio = @cerseguridadinicio,cerseguridadfin = " & _
                "@cerseguridadfin,cohetes = @cohetes,cohetesinicio = @cohetesinicio,cohetefin = @cohetefin,bengalas = @bengalas,bengalasinicio = " & _
                "@bengalasinicio,bengalafin = @bengalafin,navegabilidad = @navegabilidad,navagabilidadinicio = @navagabilidadinicio,navegabilidadfin = " & _
                "@navegabilidadfin,materialnautico = @materialnautico,materialnauticoinicio = @materialnauticoinicio,materialnauticofin = " & _
                "@materialnauticofin,radio = @radio,radioinicio = @radioinicio,radiofin = @radiofin,radiobaliza = @radiobaliza,radiobalizainicio = " & _
                "@radiobalizainicio,radiobalizafin = @radiobalizafin,hidroestatico = @hidroestatico,hidroestaticoinicio = " & _
                "@hidroestaticoinicio,hidroestaticofin = @hidroestaticofin,balsas = @balsas,balsasinicio = @balsasinicio,balsasfin = @balsasfin,tablilla = " & _
                "@tablilla,tablillainicio = @tablillainicio,tablillafin = @tablillafin,franco = @franco,francoinicio = @francoinicio,francofin = " & _
                "@francofin,sanitario = @sanitario,sanitarioinicio = @sanitarioinicio,sanitariofin = @sanitariofin,anual = @anual,anualinicio = " & _
                "@anualinicio,anualfin = @anualfin,pesca = @pesca,pescainicio = @pescainicio,pescafin = @pescafin,certificado16 = " & _
                "@certificado16,certificado16inicio = @certificado16inicio,certificado16fin = @certificado16fin,certificado17 = " & _
                "@certificado17,certificado17inicio = @certificado17inicio,certificado17fin = @certificado17fin,certificado18 = " & _
                "@certificado18,certificado18inicio = @certificado18inicio,certificado18fin = @certificado18fin,certificado19 = " & _
                "@certificado19,certificado19inicio = @certificado19inicio,certificado19fin = @certificado19fin,certificado20 = " & _
                "@certificado20,certificado20inicio = @certificado20inicio,certificado20fin = @certificado20fin,certificado21 = " & _
                "@certificado21,certificado21inicio = @certificado21inicio,certificado21fin = @certificado21fin,certificado22 = " & _
                "@certificado22,certificado22inicio = @certificado22inicio,certificado22fin = @certificado22fin,certificado23 = " & _
                "@certificado23,certificado23inicio = @certificado23inicio,certificado23fin = @certificado23fin,certificado24 = " & _
                "@certificado24,certificado24inicio = @certificado24inicio,certificado24fin = @certificado24fin,certificado25 = " & _
                "@certificado25,certificado25inicio = @certificado25inicio,certificado25fin = @certificado25fin,certificado26 = " & _
                "@certificado26,certificado26inicio = @certificado26inicio,certificado26fin = @certificado26fin,certificado27 = " & _
                "@certificado27,certificado27inicio = @certificado27inicio,certificado27fin = @certificado27fin,certificado28 = " & _
                "@certificado28,certificado28inicio = @certificado28inicio,certificado28fin = @certificado28fin,certificado29 = " & _
                "@certificado29,certificado29inicio = @certificado29inicio,certificado29fin = @certificado29fin,imagen1 = @imagen1,imagen2 = " & _
                "@imagen2,imagen3 = @imagen3,imagen4 = @imagen4,imagen5 = @imagen5,baja = @baja,fecbaja = @fecbaja,motivobaja = @motivobaja,fecha = " & _
                "@fecha,idcategorianavegacion = @idcategorianavegacion,idcaladero = @idcaladero,idpuretobase = @idpuretobase,idmodalidad = " & _
                "@idmodalidad,idcenso = @idcenso,fecsituacion = @fecsituacion,fecentradaservicio = @fecentradaservicio,idcita = @idcita,idestado = " & _
                "@idestado,cta = @cta,pagado = @pagado,fecpago = @fecpago,entregado = @entregado,importe = @importe,ejercicio = @ejercicio,idcentro = " & _
                "@idcentro,serie = @serie,numero = @numero,idfpago = @idfpago,idcaja = @idcaja,idusuario = @idusuario,idarticulo = @idarticulo WHERE " & _
                "idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaITB(@idcodigo int = 0,@motivosolicitud int = 0,@idcliente int = 0,@idbuque int = 0,@identidadinspeccion " & _
                "int = 0,@tipoinspeccion int = 0,@lugarinspeccion nvarchar(250) = '',@fechainspeccion datetime = '1900-01-01',@observaciones nvarchar(1000) " & _
                "= '',@idestado int = 0,@idsolicitud int = 0,@fecsolicitud datetime = '1900-01-01',@idcita int = 0,@pagado bit = 0,@fecpago datetime = " & _
                "'1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@idfpago int = " & _
                "0,@idcaja int = 0,@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE itb SET motivosolicitud = @motivosolicitud,idcliente = " & _
                "@idcliente,idbuque = @idbuque,identidadinspeccion = @identidadinspeccion,tipoinspeccion = @tipoinspeccion,lugarinspeccion = " & _
                "@lugarinspeccion,fechainspeccion = @fechainspeccion,observaciones = @observaciones,idestado = @idestado,idsolicitud = " & _
                "@idsolicitud,fecsolicitud = @fecsolicitud,idcita = @idcita,pagado = @pagado,fecpago = @fecpago,entregado = @entregado,importe = " & _
                "@importe,ejercicio = @ejercicio,idcentro = @centro,serie = @serie,numero = @numero,idfpago = @idfpago,idcaja = @idcaja,idusuario = " & _
                "@idusuario WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaListaEmbarcacion(@idcodigo int = 0,@idlista int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "embarcacion SET idlista = @idlista WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaMarcaMotor(@idcodigo int = 0,@Descripcion nvarchar(250) = '',@modelo nvarchar(250) = '',@cilindrada " & _
                "nvarchar(250) = '',@ncilindros nvarchar(250) = '',@caracteristicas nvarchar(1000) = '',@cv nvarchar(250) = '',@imagen nvarchar(250) = '') " & _
                "WITH ENCRYPTION AS SET NOCOUNT ON UPDATE marcamotor SET descripcion = @Descripcion,modelo = @modelo,cilindrada = @cilindrada,ncilindros = " & _
                "@ncilindros,caracteristicas = @caracteristicas,cv = @cv,imagen = @imagen WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaMatriculaEmbarcacion(@idcodigo int = 0,@nombre nvarchar(250) = '',@personas int = 0,@zonanavegacion int " & _
                "= 0,@Lista int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE embarcacion SET nombre = @nombre,personas = @personas,idzonanavegacion = " & _
                "@zonanavegacion,idlista = @Lista WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaMotorEmbarcacion(@idcodigo int = 0,@idtipomotor int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "embarcacion SET idtipomotor = @idtipomotor WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaNombreEmbarcacion(@idcodigo int = 0,@nombre nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "embarcacion SET nombre = @nombre WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaPaisEmbarcacion(@idcodigo int = 0,@idbandera int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE " & _
                "embarcacion SET idbandera = @idbandera WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaSolicitud(@idcodigo int = 0,@tipo int = 0,@tiposolicitud int = 0,@tipoduplicado int = 0,@tipodoc int = " & _
                "0,@motivosolicitud int = 0,@identidadinspeccion int = 0,@tipoinspeccion int = 0,@idtaller int = 0,@idmotordes int = 0,@idmotormon int = " & _
                "0,@tipoprocedimiento int = 0,@idnotificacion int = 0,@idbuque int = 0,@idlista int = 0,@idcategorianavegacion int = 0,@personas int = " & _
                "0,@idcliente int = 0,@idclienterepre int = 0,@idpropietario int = 0,@idpropietariorepre int = 0,@idexplotador int = 0,@idexplotadorepre int " & _
                "= 0,@idapoderado int = 0,@idapoderadorepre int = 0,@idsanitario int = 0,@calidadde int = 0,@idpuertorev int = 0,@idproxpuerto int = " & _
                "0,@tripulantes int = 0,@idaseguradoracausante int = 0,@idbuquecausante int = 0,@idbuqueafectado int = 0,@titulo int = 0,@tarjeta int = " & _
                "0,@certificado int = 0,@libreta int = 0,@fecsolicitud datetime = '1900-01-01',@fechainspeccion datetime = '1900-01-01',@fecinicio datetime " & _
                "= '1900-01-01',@fecpreveta datetime = '1900-01-01',@fecprevsalida datetime = '1900-01-01',@dfecha datetime = '1900-01-01',@hfecha datetime " & _
                "= '1900-01-01',@lugarinspeccion nvarchar(250) = '',@asunto nvarchar(1000) = '',@examinando ntext = '',@resultado ntext = '',@considerando " & _
                "ntext = '',@otraparte ntext = '',@conclusion ntext = '',@propone ntext = '',@ccsegs nvarchar(250) = '',@nivelsanitario nvarchar(250) = " & _
                "'',@locapuerto nvarchar(250) = '',@nombre nvarchar(250) = '',@sustancias nvarchar(250) = '',@tipoboti nvarchar(250) = '',@tipobarco " & _
                "nvarchar(250) = '',@idarmadorcausante nvarchar(250) = '',@idpatroncausante int = 0,@idpropietariocausante int = 0,@polizacausante " & _
                "nvarchar(250) = '',@idarmadorafectado int = 0,@idpatronafectado int = 0,@idpropietarioafectado int = 0,@idaseguradoraafectado int = " & _
                "0,@polizaafectado nvarchar(250) = '',@situaciongeolatcausante nvarchar(250) = '',@situaciongeoloncausante nvarchar(250) = " & _
                "'',@situaciongeolatafectado nvarchar(250) = '',@situaciongeolonafectado nvarchar(250) = '',@tiempoduro nvarchar(250) = '',@fecha datetime = " & _
                "'1900-01-01',@condicionesmar nvarchar(250) = '',@condicionesviento nvarchar(250) = '',@condicionesvisibilidad nvarchar(250) = " & _
                "'',@condicionesotra nvarchar(250) = '',@millasnavegadascausante nvarchar(250) = '',@millasapuertobasecausante nvarchar(250) = " & _
                "'',@millasnavegadasafectado nvarchar(250) = '',@millaspuertobaseafectado nvarchar(250) = '',@sisonpesqueros nvarchar(250) = " & _
                "'',@dureacionmarea nvarchar(250) = '',@sipescacantidad nvarchar(250) = '',@caluficacionincidencia nvarchar(250) = '',@danoscausados " & _
                "nvarchar(250) = '',@durancionmarea nvarchar(250) = '',@acuerdo nvarchar(250) = '',@observaciones nvarchar(1000) = '',@opcion1 bit = " & _
                "0,@opcion2 bit = 0,@opcion3 bit = 0,@opcion4 bit = 0,@opcion5 bit = 0,@opcion6 bit = 0,@opcion7 bit = 0,@opcion8 bit = 0,@opcion9 bit = " & _
                "0,@opcion10 bit = 0,@opcion11 bit = 0,@opcion12 bit = 0,@opcion13 bit = 0,@opcion14 bit = 0,@opcion15 bit = 0,@opcion16 bit = 0,@opcion17 " & _
                "bit = 0,@opcion18 bit = 0,@opcion19 bit = 0,@opcion20 bit = 0,@opcion21 bit = 0,@opcion22 bit = 0,@opcion23 bit = 0,@opcion24 bit = " & _
                "0,@opcion25 bit = 0,@opcion26 bit = 0,@opcion27 bit = 0,@opcion28 bit = 0,@opcion29 bit = 0,@opcion30 bit = 0,@opcion31 bit = 0,@opcion32 " & _
                "bit = 0,@opcion33 bit = 0,@opcion34 bit = 0,@opcion35 bit = 0,@opcion36 bit = 0,@opcion37 bit = 0,@opcion38 bit = 0,@opcion39 bit = " & _
                "0,@opcion40 bit = 0,@cantidad1 float = 0,@cantidad2 float = 0,@cantidad3 float = 0,@cantidad4 float = 0,@cantidad5 float = 0,@cantidad6 " & _
                "float = 0,@cantidad7 float = 0,@cantidad8 float = 0,@cantidad9 float = 0,@cantidad10 float = 0,@idcapitania int = 0,@autoriza nvarchar(250) " & _
                "= '',@dniautoriza nvarchar(250) = '',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo " & _
                "nvarchar(250) = '',@nombre1 nvarchar(250) = '',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita " & _
                "int = 0,@idestado int = 0,@cta nvarchar(250) = '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = " & _
                "0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = " & _
                "0,@idarticulo nvarchar(250) = '',@fi1 datetime = '1900-01-01',@ff1 datetime = '1900-01-01',@fi2 datetime = '1900-01-01',@ff2 datetime = " & _
                "'1900-01-01',@fi3 datetime = '1900-01-01',@ff3 datetime = '1900-01-01',@fi4 datetime = '1900-01-01',@ff4 datetime = '1900-01-01',@fi5 " & _
                "datetime = '1900-01-01',@ff5 datetime = '1900-01-01',@fi6 datetime = '1900-01-01',@ff6 datetime = '1900-01-01',@fi7 datetime = " & _
                "'1900-01-01',@ff7 datetime = '1900-01-01',@fi8 datetime = '1900-01-01',@ff8 datetime = '1900-01-01',@fi9 datetime = '1900-01-01',@ff9 " & _
                "datetime = '1900-01-01',@fi10 datetime = '1900-01-01',@ff10 datetime = '1900-01-01',@fi11 datetime = '1900-01-01',@ff11 datetime = " & _
                "'1900-01-01',@fi12 datetime = '1900-01-01',@ff12 datetime = '1900-01-01',@fi13 datetime = '1900-01-01',@ff13 datetime = '1900-01-01',@fi14 " & _
                "datetime = '1900-01-01',@ff14 datetime = '1900-01-01',@fi15 datetime = '1900-01-01',@ff15 datetime = '1900-01-01',@fi16 datetime = " & _
                "'1900-01-01',@ff16 datetime = '1900-01-01',@fi17 datetime = '1900-01-01',@ff17 datetime = '1900-01-01',@fi18 datetime = '1900-01-01',@ff18 " & _
                "datetime = '1900-01-01',@fi19 datetime = '1900-01-01',@ff19 datetime = '1900-01-01',@fi20 datetime = '1900-01-01',@ff20 datetime = " & _
                "'1900-01-01',@fi21 datetime = '1900-01-01',@ff21 datetime = '1900-01-01',@fi22 datetime = '1900-01-01',@ff22 datetime = '1900-01-01',@fi23 " & _
                "datetime = '1900-01-01',@ff23 datetime = '1900-01-01',@fi24 datetime = '1900-01-01',@ff24 datetime = '1900-01-01',@fi25 datetime = " & _
                "'1900-01-01',@ff25 datetime = '1900-01-01',@fi26 datetime = '1900-01-01',@ff26 datetime = '1900-01-01',@fi27 datetime = '1900-01-01',@ff27 " & _
                "datetime = '1900-01-01',@fi28 datetime = '1900-01-01',@ff28 datetime = '1900-01-01',@fi29 datetime = '1900-01-01',@ff29 datetime = " & _
                "'1900-01-01',@fi30 datetime = '1900-01-01',@ff30 datetime = '1900-01-01',@fi31 datetime = '1900-01-01',@ff31 datetime = '1900-01-01',@fi32 " & _
                "datetime = '1900-01-01',@ff32 datetime = '1900-01-01',@fi33 datetime = '1900-01-01',@ff33 datetime = '1900-01-01',@fi34 datetime = " & _
                "'1900-01-01',@ff34 datetime = '1900-01-01',@fi35 datetime = '1900-01-01',@ff35 datetime = '1900-01-01',@fi36 datetime = '1900-01-01',@ff36 " & _
                "datetime = '1900-01-01',@fi37 datetime = '1900-01-01',@ff37 datetime = '1900-01-01',@fi38 datetime = '1900-01-01',@ff38 datetime = " & _
                "'1900-01-01',@fi39 datetime = '1900-01-01',@ff39 datetime = '1900-01-01',@fi40 datetime = '1900-01-01',@ff40 datetime = '1900-01-01') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON UPDATE solicitud SET tipo = @tipo,tiposolicitud = @tiposolicitud,tipoduplicado = @tipoduplicado,tipodoc = " & _
                "@tipodoc,motivosolicitud = @motivosolicitud,identidadinspeccion = @identidadinspeccion,tipoinspeccion = @tipoinspeccion,idtaller = " & _
                "@idtaller,idmotordes = @idmotordes,idmotormon = @idmotormon,tipoprocedimiento = @tipoprocedimiento,idnotificacion = @idnotificacion,idbuque " & _
                "= @idbuque,idlista = @idlista,idcategorianavegacion = @idcategorianavegacion,personas = @personas,idcliente = @idcliente,idclienterepre = " & _
                "@idclienterepre,idpropietario = @idpropietario,idpropietariorepre = @idpropietariorepre,idexplotador = @idexplotador,idexplotadorepre = " & _
                "@idexplotadorepre,idapoderado = @idapoderado,idapoderadorepre = @idapoderadorepre,idsanitario = @idsanitario,calidadde = " & _
                "@calidadde,idpuertorev = @idpuertorev,idproxpuerto = @idproxpuerto,tripulantes = @tripulantes,idaseguradoracausante = " & _
                "@idaseguradoracausante,idbuquecausante = @idbuquecausante,idbuqueafectado = @idbuqueafectado,titulo = @titulo,tarjeta = " & _
                "@tarjeta,certificado = @certificado,libreta = @libreta,fecsolicitud = @fecsolicitud,fechainspeccion = @fechainspeccion,fecinicio = " & _
                "@fecinicio,fecpreveta = @fecpreveta,fecprevsalida = @fecprevsalida,dfecha = @dfecha,hfecha = @hfecha,lugarinspeccion = " & _
                "@lugarinspeccion,asunto = @asunto,examinando = @examinando,resultado = @resultado,considerando = @considerando,otraparte = " & _
                "@otraparte,conclusion = @conclusion,propone = @propone,ccsegs = @ccsegs,nivelsanitario = @nivelsanitario,locapuerto = @locapuerto,nombre = " & _
                "@nombre,sustancias = @sustancias,tipoboti = @tipoboti,tipobarco = @tipobarco,idarmadorcausante = @idarmadorcausante,idpatroncausante = " & _
                "@idpatroncausante,idpropietariocausante = @idpropietariocausante,polizacausante = @polizacausante,idarmadorafectado = " & _
                "@idarmadorafectado,idpatronafectado = @idpatronafectado,idpropietarioafectado = @idpropietarioafectado,idaseguradoraafectado = " & _
                "@idaseguradoraafectado,polizaafectado = @polizaafectado,situaciongeolatcausante = @situaciongeolatcausante,situaciongeoloncausante = " & _
                "@situaciongeoloncausante,situaciongeolatafectado = @situaciongeolatafectado,situaciongeolonafectado = @situaciongeolonafectado,tiempoduro = " & _
                "@tiempoduro,fecha = @fecha,condicionesmar = @condicionesmar,condicionesviento = @condicionesviento,condicionesvisibilidad = " & _
                "@condicionesvisibilidad,condicionesotra = @condicionesotra,millasnavegadascausante = @millasnavegadascausante,millasapuertobasecausante = " & _
                "@millasapuertobasecausante,millasnavegadasafectado = @millasnavegadasafectado,millaspuertobaseafectado = " & _
                "@millaspuertobaseafectado,sisonpesqueros = @sisonpesqueros,dureacionmarea = @dureacionmarea,sipescacantidad = " & _
                "@sipescacantidad,caluficacionincidencia = @caluficacionincidencia,danoscausados = @danoscausados,durancionmarea = @durancionmarea,acuerdo = " & _
                "@acuerdo,observaciones = @observaciones,opcion1 = @opcion1,opcion2 = @opcion2,opcion3 = @opcion3,opcion4 = @opcion4,opcion5 = " & _
                "@opcion5,opcion6 = @opcion6,opcion7 = @opcion7,opcion8 = @opcion8,opcion9 = @opcion9,opcion10 = @opcion10,opcion11 = @opcion11,opcion12 = " & _
                "@opcion12,opcion13 = @opcion13,opcion14 = @opcion14,opcion15 = @opcion15,opcion16 = @opcion16,opcion17 = @opcion17,opcion18 = " & _
                "@opcion18,opcion19 = @opcion19,opcion20 = @opcion20,opcion21 = @opcion21,opcion22 = @opcion22,opcion23 = @opcion23,opcion24 = " & _
                "@opcion24,opcion25 = @opcion25,opcion26 = @opcion26,opcion27 = @opcion27,opcion28 = @opcion28,opcion29 = @opcion29,opcion30 = " & _
                "@opcion30,opcion31 = @opcion31,opcion32 = @opcion32,opcion33 = @opcion33,opcion34 = @opcion34,opcion35 = @opcion35,opcion36 = " & _
                "@opcion36,opcion37 = @opcion37,opcion38 = @opcion38,opcion39 = @opcion39,opcion40 = @opcion40,cantidad1 = @cantidad1,cantidad2 = " & _
                "@cantidad2,cantidad3 = @cantidad3,cantidad4 = @cantidad4,cantidad5 = @cantidad5,cantidad6 = @cantidad6,cantidad7 = @cantidad7,cantidad8 = " & _
                "@cantidad8,cantidad9 = @cantidad9,cantidad10 = @cantidad10,idcapitania = @idcapitania,autoriza = @autoriza,dniautoriza = " & _
                "@dniautoriza,ubicada = @ubicada,distrito = @distrito,zona = @zona,tiempo = @tiempo,nombre1 = @nombre1,nombre2 = @nombre2,nombre3 = " & _
                "@nombre3,nombre4 = @nombre4,idcita = @idcita,idestado = @idestado,cta = @cta,pagado = @pagado,fecpago = @fecpago,entregado = " & _
                "@entregado,importe = @importe,ejercicio = @ejercicio,idcentro = @centro,serie = @serie,numero = @numero,idfpago = @idfpago,idcaja = " & _
                "@idcaja,idusuario = @idusuario,idarticulo = @idarticulo,fi1 = @fi1,ff1 = @ff1,fi2 = @fi2,ff2 = @ff2,fi3 = @fi3,ff3 = @ff3,fi4 = @fi4,ff4 = " & _
                "@ff4,fi5 = @fi5,ff5 = @ff5,fi6 = @fi6,ff6 = @ff6,fi7 = @fi7,ff7 = @ff7,fi8 = @fi8,ff8 = @ff8,fi9 = @fi9,ff9 = @ff9,fi10 = @fi10,ff10 = " & _
                "@ff10,fi11 = @fi11,ff11 = @ff11,fi12 = @fi12,ff12 = @ff12,fi13 = @fi13,ff13 = @ff13,fi14 = @fi14,ff14 = @ff14,fi15 = @fi15,ff15 = " & _
                "@ff15,fi16 = @fi16,ff16 = @ff16,fi17 = @fi17,ff17 = @ff17,fi18 = @fi18,ff18 = @ff18,fi19 = @fi19,ff19 = @ff19,fi20 = @fi20,ff20 = " & _
                "@ff20,fi21 = @fi21,ff21 = @ff21,fi22 = @fi22,ff22 = @ff22,fi23 = @fi23,ff23 = @ff23,fi24 = @fi24,ff24 = @ff24,fi25 = @fi25,ff25 = " & _
                "@ff25,fi26 = @fi26,ff26 = @ff26,fi27 = @fi27,ff27 = @ff27,fi28 = @fi28,ff28 = @ff28,fi29 = @fi29,ff29 = @ff29,fi30 = @fi30,ff30 = " & _
                "@ff30,fi31 = @fi31,ff31 = @ff31,fi32 = @fi32,ff32 = @ff32,fi33 = @fi33,ff33 = @ff33,fi34 = @fi34,ff34 = @ff34,fi35 = @fi35,ff35 = " & _
                "@ff35,fi36 = @fi36,ff36 = @ff36,fi37 = @fi37,ff37 = @ff37,fi38 = @fi38,ff38 = @ff38,fi39 = @fi39,ff39 = @ff39,fi40 = @fi40,ff40 = @ff40 " & _
                "WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTipoSolicitud(@expediente int = 0,@tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE solicitud SET " & _
                "tipo = @tipo WHERE idcodigo = @expediente RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaTitulos(@idcodigo int = 0,@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@tipoduplicado " & _
                "int = 0,@tipodoc int = 0,@idpropietario int = 0,@idexplotador int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = " & _
                "'',@titulo int = 0,@tarjeta int = 0,@certificado int = 0,@libreta int = 0,@opcion1 bit = 0,@opcion2 bit = 0,@opcion3 bit = 0,@opcion4 bit = " & _
                "0,@opcion5 bit = 0,@opcion6 bit = 0,@opcion7 bit = 0,@opcion8 bit = 0,@opcion9 bit = 0,@opcion10 bit = 0,@opcion11 bit = 0,@opcion12 bit = " & _
                "0,@opcion13 bit = 0,@opcion14 bit = 0,@opcion15 bit = 0,@opcion16 bit = 0,@opcion17 bit = 0,@opcion18 bit = 0,@opcion19 bit = 0,@opcion20 " & _
                "bit = 0,@opcion21 bit = 0,@opcion22 bit = 0,@opcion23 bit = 0,@opcion24 bit = 0,@opcion25 bit = 0,@opcion26 bit = 0,@opcion27 bit = " & _
                "0,@opcion28 bit = 0,@opcion29 bit = 0,@opcion30 bit = 0,@opcion31 bit = 0,@opcion32 bit = 0,@opcion33 bit = 0,@opcion34 bit = 0,@opcion35 " & _
                "bit = 0,@opcion36 bit = 0,@opcion37 bit = 0,@opcion38 bit = 0,@opcion39 bit = 0,@opcion40 bit = 0,@autoriza nvarchar(250) = '',@dniautoriza " & _
                "nvarchar(250) = '',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 " & _
                "nvarchar(250) = '',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = " & _
                "0,@cta nvarchar(250) = '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = " & _
                "0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo " & _
                "nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE titulos SET fecsolicitud = @fecsolicitud,tiposolicitud = " & _
                "@tiposolicitud,tipoduplicado = @tipoduplicado,tipodoc = @tipodoc,idpropietario = @idpropietario,idexplotador = @idexplotador,idapoderado = " & _
                "@idapoderado,idbuque = @idbuque,observaciones = @observaciones,titulo = @titulo,tarjeta = @tarjeta,certificado = @certificado,libreta = " & _
                "@libreta,opcion1 = @opcion1,opcion2 = @opcion2,opcion3 = @opcion3,opcion4 = @opcion4,opcion5 = @opcion5,opcion6 = @opcion6,opcion7 = " & _
                "@opcion7,opcion8 = @opcion8,opcion9 = @opcion9,opcion10 = @opcion10,opcion11 = @opcion11,opcion12 = @opcion12,opcion13 = @opcion13,opcion14 " & _
                "= @opcion14,opcion15 = @opcion15,opcion16 = @opcion16,opcion17 = @opcion17,opcion18 = @opcion18,opcion19 = @opcion19,opcion20 = " & _
                "@opcion20,opcion21 = @opcion21,opcion22 = @opcion22,opcion23 = @opcion23,opcion24 = @opcion24,opcion25 = @opcion25,opcion26 = " & _
                "@opcion26,opcion27 = @opcion27,opcion28 = @opcion28,opcion29 = @opcion29,opcion30 = @opcion30,opcion31 = @opcion31,opcion32 = " & _
                "@opcion32,opcion33 = @opcion33,opcion34 = @opcion34,opcion35 = @opcion35,opcion36 = @opcion36,opcion37 = @opcion37,opcion38 = " & _
                "@opcion38,opcion39 = @opcion39,opcion40 = @opcion40,autoriza = @autoriza,dniautoriza = @dniautoriza,ubicada = @ubicada,distrito = " & _
                "@distrito,zona = @zona,tiempo = @tiempo,nombre1 = @nombre1,nombre2 = @nombre2,nombre3 = @nombre3,nombre4 = @nombre4,idcita = " & _
                "@idcita,idestado = @idestado,cta = @cta,pagado = @pagado,fecpago = @fecpago,entregado = @entregado,importe = @importe,ejercicio = " & _
                "@ejercicio,idcentro = @centro,serie = @serie,numero = @numero,idfpago = @idfpago,idcaja = @idcaja,idusuario = @idusuario,idarticulo = " & _
                "@idarticulo WHERE idcodigo = @idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaValoracion(@idCodigo int = 0,@descripcion nvarchar(250) = '',@fecha datetime = '1900-01-01',@idcliente " & _
                "int = 0,@idbuque int = 0,@idpropulsion int = 0,@idfabricante int = 0,@idmodelo int = 0,@idcombustible int = 0,@idmaxmotores int = " & _
                "0,@potenciau int = 0,@nserie1 nvarchar(250) = '',@nserie2 nvarchar(250) = '',@anosuso int = 0,@fecmatri datetime = '1900-01-01',@idgestion1 " & _
                "int = 0,@texto1 nvarchar(1000) = '',@cantidad1 float = 0,@precio1 money = 0,@dto1 float = 0,@idgestion2 int = 0,@texto2 nvarchar(1000) = " & _
                "'',@cantidad2 float = 0,@precio2 money = 0,@dto2 float = 0,@idgestion3 int = 0,@texto3 nvarchar(1000) = '',@cantidad3 float = 0,@precio3 " & _
                "money = 0,@dto3 float = 0,@idgestion4 int = 0,@texto4 nvarchar(1000) = '',@cantidad4 float = 0,@precio4 money = 0,@dto4 float = " & _
                "0,@idgestion5 int = 0,@texto5 nvarchar(1000) = '',@cantidad5 float = 0,@precio5 money = 0,@dto5 float = 0,@idgestion6 int = 0,@texto6 " & _
                "nvarchar(1000) = '',@cantidad6 float = 0,@precio6 money = 0,@dto6 float = 0,@idgestion7 int = 0,@texto7 nvarchar(1000) = '',@cantidad7 " & _
                "float = 0,@precio7 money = 0,@dto7 float = 0,@idgestion8 int = 0,@texto8 nvarchar(1000) = '',@cantidad8 float = 0,@precio8 money = 0,@dto8 " & _
                "float = 0,@idgestion9 int = 0,@texto9 nvarchar(1000) = '',@cantidad9 float = 0,@precio9 money = 0,@dto9 float = 0,@idgestion10 int = " & _
                "0,@texto10 nvarchar(1000) = '',@cantidad10 float = 0,@precio10 money = 0,@dto10 float = 0,@idgestion11 int = 0,@texto11 nvarchar(1000) = " & _
                "'',@cantidad11 float = 0,@precio11 money = 0,@dto11 float = 0,@idcita int = 0,@idestado int = 0,@cta nvarchar(250) = '',@pagado bit = " & _
                "0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@serie char(4) = '',@numero int = 0,@idfpago " & _
                "int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE valoracion SET " & _
                "descripcion = @descripcion,fecha = @fecha,idcliente = @idcliente,idbuque = @idbuque,idpropulsion = @idpropulsion,idfabricante = " & _
                "@idfabricante,idmodelo = @idmodelo,idcombustible = @idcombustible,idmaxmotores = @idmaxmotores,potenciau = @potenciau,nserie1 = " & _
                "@nserie1,nserie2 = @nserie2,anosuso = @anosuso,fecmatri = @fecmatri,idgestion1 = @idgestion1,texto1 = @texto1,cantidad1 = " & _
                "@cantidad1,precio1 = @precio1,dto1 = @dto1,idgestion2 = @idgestion2,texto2 = @texto2,cantidad2 = @cantidad2,precio2 = @precio2,dto2 = " & _
                "@dto2,idgestion3 = @idgestion3,texto3 = @texto3,cantidad3 = @cantidad3,precio3 = @precio3,dto3 = @dto3,idgestion4 = @idgestion4,texto4 = " & _
                "@texto4,cantidad4 = @cantidad4,precio4 = @precio4,dto4 = @dto4,idgestion5 = @idgestion5,texto5 = @texto5,cantidad5 = @cantidad5,precio5 = " & _
                "@precio5,dto5 = @dto5,idgestion6 = @idgestion6,texto6 = @texto6,cantidad6 = @cantidad6,precio6 = @precio6,dto6 = @dto6,idgestion7 = " & _
                "@idgestion7,texto7 = @texto7,cantidad7 = @cantidad7,precio7 = @precio7,dto7 = @dto7,idgestion8 = @idgestion8,texto8 = @texto8,cantidad8 = " & _
                "@cantidad8,precio8 = @precio8,dto8 = @dto8,idgestion9 = @idgestion9,texto9 = @texto9,cantidad9 = @cantidad9,precio9 = @precio9,dto9 = " & _
                "@dto9,idgestion10 = @idgestion10,texto10 = @texto10,cantidad10 = @cantidad10,precio10 = @precio10,dto10 = @dto10,idgestion11 = " & _
                "@idgestion11,texto11 = @texto11,cantidad11 = @cantidad11,precio11 = @precio11,dto11 = @dto11,idcita = @idcita,idestado = @idestado,cta = " & _
                "@cta,pagado = @pagado,fecpago = @fecpago,entregado = @entregado,importe = @importe,ejercicio = @ejercicio,serie = @serie,numero = " & _
                "@numero,idfpago = @idfpago,idcaja = @idcaja,idusuario = @idusuario,idarticulo = @idarticulo WHERE idcodigo = @idCodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraDatosSeguridad(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM datosseguridad WHERE " & _
                "idcodigo = @Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraEmbarcacion(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM embarcacion WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraExpediente(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM expediente WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraSolicitud(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM solicitud WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraValoracion(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM valoracion WHERE idcodigo = " & _
                "@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_LeeClasificacion(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre " & _
                "= (SELECT descripcion FROM clasificacion WHERE codigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeClienteEmbarcacion(@Tipo int = 0,@idcliente int = 0,@buque int = 0) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo " & _
                "= 2 RETURN (SELECT COUNT(*) FROM embarcacion WHERE idcodigo = @buque AND idexplotador = @idcliente) RETURN (SELECT COUNT(*) FROM " & _
                "embarcacion WHERE idcodigo = @buque AND idpropietario = @idcliente)",
            "CREATE PROCEDURE  gestion_LeeDocumentoExpediente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM expediente WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = @Serie " & _
                "AND numero = @Numero)",
            "CREATE PROCEDURE  gestion_LeeDocumentoMatriculacion(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT COUNT(*) FROM matriculacion WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND serie = " & _
                "@Serie AND numero = @Numero)",
            "CREATE PROCEDURE  gestion_LeeEmbarcacionSolicitud(@Tipo int = 0,@Embarcacion int = 0) WITH ENCRYPTION AS SET NOCOUNT ON RETURN (SELECT " & _
                "COUNT(*) FROM solicitud WHERE idbuque = @Embarcacion AND tipo = @Tipo)",
            "CREATE PROCEDURE  gestion_LeeEmbarcacionTipoSolicitud(@idbuque int = 0,@Tipo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Tipo = " & _
                "(SELECT tipo FROM solicitud WHERE idcodigo = (SELECT MAX(idcodigo) FROM solicitud WHERE idbuque = @idbuque))",
            "CREATE PROCEDURE  gestion_LeeExpedienteEmbarcacionTipoSolicitud(@idbuque int = 0,@Tipo int = 0,@Expediente int = 0 OUTPUT) WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON SET @Expediente = (SELECT MAX(idcodigo) FROM solicitud WHERE idbuque = @idbuque AND tipo = @Tipo)",
            "CREATE PROCEDURE  gestion_LeeIdCertificado(@Nombre nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT " & _
                "MAX(idcodigo) FROM certificado WHERE descripcion = @Nombre), 0)",
            "CREATE PROCEDURE  gestion_LeeIdTitulo(@Nombre nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(idcodigo) " & _
                "FROM titulo WHERE descripcion = @Nombre), 0)",
            "CREATE PROCEDURE  gestion_LeeMacaModeloEmbarcacion(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT marca + ' ' + modelo FROM embarcacion WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeMarcaEquipoRadio(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM marcaequiporadio WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeModeloEquipoRadio(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM modeloequiporadio WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreCasco(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "(SELECT descripcion FROM casco WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreCombustible(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM combustible WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreEmbarcacion(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT nombre FROM embarcacion WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreEntidadInspeccion(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "SET @Nombre = (SELECT nombre FROM entidadinspeccion WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreEquipoSeguridad(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM equiposeguridad WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreLista(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "(SELECT descripcion FROM lista WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreMarcaMotor(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM marcamotor WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombrePuerto(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre " & _
                "= (SELECT descripcion FROM puerto WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreTipoMotor(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM tipomotor WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreTitulo(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre " & _
                "= (SELECT descripcion FROM titulo WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeeNombreUso(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre = " & _
                "(SELECT descripcion FROM uso WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_LeePuertoBaseBarco(@barco int = 0,@Puerto int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Puerto = (SELECT " & _
                "idpuertobase FROM embarcacion WHERE idcodigo = @barco)",
            "CREATE PROCEDURE  gestion_LeeTipoEquipoRadio(@Codigo int = 0,@Nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET " & _
                "@Nombre = (SELECT descripcion FROM tipoequiporadio WHERE idcodigo = @Codigo)",
            "CREATE PROCEDURE  gestion_NuevaCertificado(@Descripcion nvarchar(250) = '',@acceso nvarchar(1000) = '',@formacion nvarchar(1000) = " & _
                "'',@atribuciones nvarchar(1000) = '',@experiencia nvarchar(1000) = '',@idgrupo int = 0,@certificado bit = 0,@feccertificado datetime = " & _
                "'1900-01-01',@idcertificado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO certificado " & _
                "(descripcion,acceso,formacion,atribuciones,experiencia,idgrupo,certificado,feccertificado,idcertificado) VALUES " & _
                "(@Descripcion,@acceso,@formacion,@atribuciones,@experiencia,@idgrupo,@certificado,@feccertificado,@idcertificado) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaEntidadInspeccion(@idcentro int = 0,@nombre nvarchar(250) = '',@direccion nvarchar(250) = '',@telefono1 " & _
                "nvarchar(250) = '',@telefono2 nvarchar(250) = '',@fax1 nvarchar(250) = '',@fax2 nvarchar(250) = '',@email1 nvarchar(250) = '',@email2 " & _
                "nvarchar(250) = '',@movil1 nvarchar(250) = '',@movil2 nvarchar(250) = '',@inspector1 nvarchar(250) = '',@inspector2 nvarchar(250) = " & _
                "'',@inspector3 nvarchar(250) = '',@inspector4 nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO entidadinspeccion " & _
                "(idcentro,nombre,direccion,telefono1,telefono2,fax1,fax2,email1,email2,movil1,movil2,inspector1,inspector2,inspector3,inspector4) VALUES " & _
                "(@idcentro,@nombre,@direccion,@telefono1,@telefono2,@fax1,@fax2,@email1,@email2,@movil1,@movil2,@inspector1,@inspector2,@inspector3,@inspector4) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaIndicativo(@provincia nvarchar(250) = '',@indicativo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO indicativo (provincia,indicativo) VALUES (@provincia,@indicativo) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaPlazo(@certificados nvarchar(250) = '',@validez nvarchar(250) = '',@reconocimientos nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO plazo (certificados,validez,reconocimientos) VALUES (@certificados,@validez,@reconocimientos) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevaTitulo(@Descripcion nvarchar(250) = '',@acceso ntext = '',@formacion ntext = '',@atribuciones ntext = " & _
                "'',@experiencia ntext = '',@idgrupo int = 0,@certificado bit = 0,@feccertificado datetime = '1900-01-01',@idcertificado int = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO titulo " & _
                "(descripcion,acceso,formacion,atribuciones,experiencia,idgrupo,certificado,feccertificado,idcertificado) VALUES " & _
                "(@Descripcion,@acceso,@formacion,@atribuciones,@experiencia,@idgrupo,@certificado,@feccertificado,@idcertificado) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoCambioCla(@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@idpropietario int = 0,@idexplotador " & _
                "int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@dni bit = 0,@consetimiento bit = 0,@escritura bit = " & _
                "0,@propiedad bit = 0,@baja bit = 0,@unico bit = 0,@tasa bit = 0,@especial bit = 0,@explotacion bit = 0,@propietario bit = 0,@acreedor bit = " & _
                "0,@motor bit = 0,@senalizacion bit = 0,@otros bit = 0,@autoriza nvarchar(250) = '',@dniautoriza nvarchar(250) = '',@ubicada nvarchar(250) = " & _
                "'',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 nvarchar(250) = '',@nombre2 nvarchar(250) = " & _
                "'',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = 0,@cta nvarchar(250) = '',@pagado bit = " & _
                "0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero " & _
                "numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO cambiocla " & _
                "(fecsolicitud,tiposolicitud,idpropietario,idexplotador,idapoderado,idbuque,observaciones,dni,consetimiento,escritura,propiedad,baja,unico,tasa,especial,explotacion,propietario,acreedor,motor,senalizacion,otros,autoriza,dniautoriza,ubicada,distrito,zona,tiempo,nombre1,nombre2,nombre3,nombre4,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo) " & _
                "VALUES " & _
                "(@fecsolicitud,@tiposolicitud,@idpropietario,@idexplotador,@idapoderado,@idbuque,@observaciones,@dni,@consetimiento,@escritura,@propiedad,@baja,@unico,@tasa,@especial,@explotacion,@propietario,@acreedor,@motor,@senalizacion,@otros,@autoriza,@dniautoriza,@ubicada,@distrito,@zona,@tiempo,@nombre1,@nombre2,@nombre3,@nombre4,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoCambioMotor(@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@idpropietario int = " & _
                "0,@idexplotador int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@dni bit = 0,@consetimiento bit = " & _
                "0,@escritura bit = 0,@propiedad bit = 0,@baja bit = 0,@unico bit = 0,@tasa bit = 0,@especial bit = 0,@explotacion bit = 0,@propietario bit " & _
                "= 0,@acreedor bit = 0,@motor bit = 0,@senalizacion bit = 0,@otros bit = 0,@autoriza nvarchar(250) = '',@dniautoriza nvarchar(250) = " & _
                "'',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 nvarchar(250) = " & _
                "'',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = 0,@cta nvarchar(250) " & _
                "= '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie " & _
                "char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '',@idtaller int = " & _
                "0,@idmotordes int = 0,@idmotormon int = 0,@idnotificacion int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO cambiomotor " & _
                "(fecsolicitud,tiposolicitud,idpropietario,idexplotador,idapoderado,idbuque,observaciones,dni,consetimiento,escritura,propiedad,baja,unico,tasa,especial,explotacion,propietario,acreedor,motor,senalizacion,otros,autoriza,dniautoriza,ubicada,distrito,zona,tiempo,nombre1,nombre2,nombre3,nombre4,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo,idtaller,idmotordes,idmotormon,idnotificacion) " & _
                "VALUES " & _
                "(@fecsolicitud,@tiposolicitud,@idpropietario,@idexplotador,@idapoderado,@idbuque,@observaciones,@dni,@consetimiento,@escritura,@propiedad,@baja,@unico,@tasa,@especial,@explotacion,@propietario,@acreedor,@motor,@senalizacion,@otros,@autoriza,@dniautoriza,@ubicada,@distrito,@zona,@tiempo,@nombre1,@nombre2,@nombre3,@nombre4,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo,@idtaller,@idmotordes,@idmotormon,@idnotificacion) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoCambioNombre(@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@idpropietario int = " & _
                "0,@idexplotador int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@dni bit = 0,@consetimiento bit = " & _
                "0,@escritura bit = 0,@propiedad bit = 0,@baja bit = 0,@unico bit = 0,@tasa bit = 0,@especial bit = 0,@explotacion bit = 0,@propietario bit " & _
                "= 0,@acreedor bit = 0,@motor bit = 0,@senalizacion bit = 0,@otros bit = 0,@autoriza nvarchar(250) = '',@dniautoriza nvarchar(250) = " & _
                "'',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 nvarchar(250) = " & _
                "'',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = 0,@cta nvarchar(250) " & _
                "= '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie " & _
                "char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO cambionombre " & _
                "(fecsolicitud,tiposolicitud,idpropietario,idexplotador,idapoderado,idbuque,observaciones,dni,consetimiento,escritura,propiedad,baja,unico,tasa,especial,explotacion,propietario,acreedor,motor,senalizacion,otros,autoriza,dniautoriza,ubicada,distrito,zona,tiempo,nombre1,nombre2,nombre3,nombre4,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo) " & _
                "VALUES " & _
                "(@fecsolicitud,@tiposolicitud,@idpropietario,@idexplotador,@idapoderado,@idbuque,@observaciones,@dni,@consetimiento,@escritura,@propiedad,@baja,@unico,@tasa,@especial,@explotacion,@propietario,@acreedor,@motor,@senalizacion,@otros,@autoriza,@dniautoriza,@ubicada,@distrito,@zona,@tiempo,@nombre1,@nombre2,@nombre3,@nombre4,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoCapitania(@direccion nvarchar(250) = '',@cp nvarchar(250) = '',@localidad nvarchar(250) = '',@provincia " & _
                "nvarchar(250) = '',@telefono nvarchar(250) = '',@fax nvarchar(250) = '',@contacto nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO capitania (direccion,cp,localidad,provincia,telefono,fax,contacto) VALUES " & _
                "(@direccion,@cp,@localidad,@provincia,@telefono,@fax,@contacto) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoClasificacion(@codigo int = 0,@Descripcion nvarchar(250) = '',@idlista int = 0) WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO clasificacion (codigo,descripcion,idlista) VALUES (@codigo,@Descripcion,@idlista) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoCosteEmbarcacion(@idembarcacion int = 0,@preciocompra money = 0,@formaadquisicion int = 0,@pagoleasing money " & _
                "= 0,@vida float = 0,@diaspersonal float = 0,@dietapersonal money = 0,@costeseguro money = 0,@otroseguro money = 0,@impuestoitb money = " & _
                "0,@impuesto2 money = 0,@impuesto3 money = 0,@otroimpuesto money = 0,@carburante money = 0,@mantenimiento money = 0,@reparaciones money = " & _
                "0,@estructural money = 0,@comercializacion money = 0,@otroestructural money = 0,@otrogasto money = 0) WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "INSERT INTO costeembarcacion " & _
                "(idembarcacion,preciocompra,formaadquisicion,pagoleasing,vida,diaspersonal,dietapersonal,costeseguro,otroseguro,impuestoitb,impuesto2,impuesto3,otroimpuesto,carburante,mantenimiento,reparaciones,estructural,comercializacion,otroestructural,otrogasto) " & _
                "VALUES " & _
                "(@idembarcacion,@preciocompra,@formaadquisicion,@pagoleasing,@vida,@diaspersonal,@dietapersonal,@costeseguro,@otroseguro,@impuestoitb,@impuesto2,@impuesto3,@otroimpuesto,@carburante,@mantenimiento,@reparaciones,@estructural,@comercializacion,@otroestructural,@otrogasto) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoDatosSeguridad(@idcontrato int = 0,@idembarcacion int = 0,@nli int = 0,@idarticulo int = 0,@idmodelo int = " & _
                "0,@idmarca int = 0,@nserie nvarchar(250) = '',@marina int = 0,@fentrada datetime = '1900-01-01',@localizacion nvarchar(250) = " & _
                "'',@fecproxima datetime = '1900-01-01',@cantidad float = 0,@fecaducidad datetime = '1900-01-01',@fecompra datetime = " & _
                "'1900-01-01',@nregistro nvarchar(250) = '',@fecultimarevision datetime = '1900-01-01',@concepto nvarchar(250) = '',@normais nvarchar(250) = " & _
                "'',@mmsi nvarchar(250) = '',@codigo nvarchar(250) = '',@acepta bit = 0,@fecambiobateria datetime = '1900-01-01',@importe money = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO datosseguridad " & _
                "(idcontrato,idembarcacion,nli,idarticulo,idmodelo,idmarca,nserie,marina,fentrada,localizacion,fecproxima,cantidad,fecaducidad,fecompra,nregistro,fecultimarevision,concepto,normais,mmsi,codigo,acepta,fecambiobateria,importe) " & _
                "VALUES " & _
                "(@idcontrato,@idembarcacion,@nli,@idarticulo,@idmodelo,@idmarca,@nserie,@marina,@fentrada,@localizacion,@fecproxima,@cantidad,@fecaducidad,@fecompra,@nregistro,@fecultimarevision,@concepto,@normais,@mmsi,@codigo,@acepta,@fecambiobateria,@importe) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoEmbarcacion(@nombre nvarchar(250) = '',@idlista int = 0,@matricula nvarchar(250) = '',@folio nvarchar(250) = " & _
                "'',@ano int = 0,@idbandera int = 0,@idpuerto int = 0,@nombreembarcacion nvarchar(250) = '',@eslora nvarchar(250) = '',@manga nvarchar(250) " & _
                "= '',@puntal nvarchar(250) = '',@trb nvarchar(250) = '',@idcasco int = 0,@motores nvarchar(250) = '',@potencia nvarchar(250) = " & _
                "'',@idmarcamotores int = 0,@idpropietario int = 0,@despacho nvarchar(250) = '',@nueva bit = 0,@personas int = 0,@idcombustible int = " & _
                "0,@idcategoria int = 0,@iduso int = 0,@idtipomotor int = 0,@idestado int = 0,@idcategorianavegacion int = 0,@idcaladero int = " & _
                "0,@codigobuque nvarchar(250) = '',@fecsituacion datetime = '1900-01-01',@fecentradaservicio datetime = '1900-01-01',@idtipobarco int = " & _
                "0,@actividad nvarchar(250) = '',@botes int = 0,@transportepeligrosas nvarchar(250) = '',@imagen1 nvarchar(250) = '',@imagen2 nvarchar(250) " & _
                "= '',@imagen3 nvarchar(250) = '',@imagen4 nvarchar(250) = '',@imagen5 nvarchar(250) = '',@idactividad int = 0,@Calado nvarchar(250) = " & _
                "'',@Timón nvarchar(250) = '',@Baños nvarchar(250) = '',@depositoagua nvarchar(250) = '',@transmision nvarchar(250) = '',@equipamiento " & _
                "nvarchar(250) = '',@modelo nvarchar(250) = '',@modelomotor nvarchar(250) = '',@desplazamiento nvarchar(250) = '',@depositocombustible " & _
                "nvarchar(250) = '',@homologacion nvarchar(250) = '',@cargamax nvarchar(250) = '',@cocinagas bit = 0,@cabinahabi bit = 0,@camaraflotabi bit " & _
                "= 0,@idpuertoatraque int = 0,@nib nvarchar(250) = '',@matriculareser nvarchar(250) = '',@nconstruccion nvarchar(250) = '',@idpuertoconstruc " & _
                "int = 0,@arqueogt nvarchar(250) = '',@idpuertobase int = 0,@catdiseno nvarchar(250) = '',@idzonanavegacion int = 0,@modulo nvarchar(250) = " & _
                "'',@nseriemotor nvarchar(250) = '',@rpmmotor nvarchar(250) = '',@personasmax int = 0,@arqueo nvarchar(250) = '',@marca nvarchar(250) = " & _
                "'',@tripulacion int = 0,@idastillero int = 0,@idadministrador int = 0,@idtitular int = 0,@idexplotador int = 0,@numerobastido nvarchar(250) " & _
                "= '',@asientos nvarchar(250) = '',@idnaviero int = 0,@idastillerodestino int = 0,@idtipoelectrogeno1 int = 0,@idtipoelectrogeno2 int = " & _
                "0,@idtipoelectrogeno3 int = 0,@idtipoelectrogeno4 int = 0,@idtipoelectrogeno5 int = 0,@bombaselectricas nvarchar(250) = '',@bombamotor " & _
                "nvarchar(250) = '',@bombamanual nvarchar(250) = '',@sistemaci nvarchar(250) = '',@detectorgas nvarchar(250) = '',@extintor21b nvarchar(250) " & _
                "= '',@extintor34b nvarchar(250) = '',@extintor55b nvarchar(250) = '',@extintorotros nvarchar(250) = '',@extractorgas nvarchar(250) = " & _
                "'',@baldes nvarchar(250) = '',@achicador nvarchar(250) = '',@balsas bit = 0,@chalecos nvarchar(250) = '',@aros nvarchar(250) = '',@arosluz " & _
                "nvarchar(250) = '',@bengalas nvarchar(250) = '',@senaleslumi nvarchar(250) = '',@cohetes nvarchar(250) = '',@senalelumiflo nvarchar(250) = " & _
                "'',@babor nvarchar(250) = '',@estribor nvarchar(250) = '',@tope nvarchar(250) = '',@alcance nvarchar(250) = '',@horizonte nvarchar(250) = " & _
                "'',@linterna nvarchar(250) = '',@lineasfondeo nvarchar(250) = '',@anclas nvarchar(250) = '',@estachas nvarchar(250) = '',@inflador " & _
                "nvarchar(250) = '',@canaemergencia nvarchar(250) = '',@botiquin nvarchar(250) = '',@bichero nvarchar(250) = '',@remos nvarchar(250) = " & _
                "'',@barometro nvarchar(250) = '',@bocina nvarchar(250) = '',@campana nvarchar(250) = '',@cartas nvarchar(250) = '',@codbanderas " & _
                "nvarchar(250) = '',@codsenales nvarchar(250) = '',@compas nvarchar(250) = '',@compasmar nvarchar(250) = '',@compaspun nvarchar(250) = " & _
                "'',@coredera nvarchar(250) = '',@cronometro nvarchar(250) = '',@diario nvarchar(250) = '',@espejo nvarchar(250) = '',@linternaestanca " & _
                "nvarchar(250) = '',@pabellon nvarchar(250) = '',@prismaticos nvarchar(250) = '',@regla nvarchar(250) = '',@reflector nvarchar(250) = " & _
                "'',@sextante nvarchar(250) = '',@tablilladesvios nvarchar(250) = '',@transportador nvarchar(250) = '',@vhf nvarchar(250) = '',@rbl " & _
                "nvarchar(250) = '',@respondedor nvarchar(250) = '',@vhfportatil nvarchar(250) = '',@mf nvarchar(250) = '',@navtex nvarchar(250) = '',@gps " & _
                "nvarchar(250) = '',@radar nvarchar(250) = '',@sonda nvarchar(250) = '',@observaciones nvarchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT " & _
                "ON INSERT INTO embarcacion " & _
                "(nombre,idlista,matricula,folio,ano,idbandera,idpuerto,nombreembarcacion,eslora,manga,puntal,trb,idcasco,motores,potencia,idmarcamotores,idpropietario,despacho,nueva,personas,idcombustible,idcategoria,iduso,idtipomotor,idestado,idcategorianavegacion,idcaladero,codigobuque,fecsituacion,fecentradaservicio,idtipobarco,actividad,botes,transportepeligrosas,imagen1,imagen2,imagen3,imagen4,imagen5,idactividad,calado,timón,baños,depositoagua,transmision,equipamiento,modelo,modelomotor,desplazamiento,depositocombustible,homologacion,cargamax,cocinagas,cabinahabi,camaraflotabi,idpuertoatraque,nib,matriculareser,nconstruccion,idpuertoconstruc,arqueogt,idpuertobase,catdiseno,idzonanavegacion,modulo,nseriemotor,rpmmotor,personasmax,arqueo,marca,tripulacion,idastillero,idadministrador,idtitular,idexplotador,numerobastido,asientos,idnaviero,idastillerodestino,idtipoelectrogeno1,idtipoelectrogeno2,idtipoelectrogeno3,idtipoelectrogeno4,idtipoelectrogeno5,bombaselectricas,bombamotor,bombamanual,sistemaci,detectorgas,extintor21b,extintor34b,extintor55b,extintorotros,extractorgas,baldes,achicador,balsas,chalecos,aros,arosluz,bengalas,senaleslumi,cohetes,senalelumiflo,babor,estribor,tope,alcance,horizonte,linterna,lineasfondeo,anclas,estachas,inflador,canaemergencia,botiquin,bichero,remos,barometro,bocina,campana,cartas,codbanderas,codsenales,compas,compasmar,compaspun,coredera,cronometro,diario,espejo,linternaestanca,pabellon,prismaticos,regla,reflector,sextante,tablilladesvios,transportador,vhf,rbl,respondedor,vhfportatil,mf,navtex,gps,radar,sonda,observaciones) " & _
                "VALUES " & _
                "(@nombre,@idlista,@matricula,@folio,@ano,@idbandera,@idpuerto,@nombreembarcacion,@eslora,@manga,@puntal,@trb,@idcasco,@motores,@potencia,@idmarcamotores,@idpropietario,@despacho,@nueva,@personas,@idcombustible,@idcategoria,@iduso,@idtipomotor,@idestado,@idcategorianavegacion,@idcaladero,@codigobuque,@fecsituacion,@fecentradaservicio,@idtipobarco,@actividad,@botes,@transportepeligrosas,@imagen1,@imagen2,@imagen3,@imagen4,@imagen5,@idactividad,@Calado,@Timón,@Baños,@depositoagua,@transmision,@equipamiento,@modelo,@modelomotor,@desplazamiento,@depositocombustible,@homologacion,@cargamax,@cocinagas,@cabinahabi,@camaraflotabi,@idpuertoatraque,@nib,@matriculareser,@nconstruccion,@idpuertoconstruc,@arqueogt,@idpuertobase,@catdiseno,@idzonanavegacion,@modulo,@nseriemotor,@rpmmotor,@personasmax,@arqueo,@marca,@tripulacion,@idastillero,@idadministrador,@idtitular,@idexplotador,@numerobastido,@asientos,@idnaviero,@idastillerodestino,@idtipoelectrogeno1,@idtipoelectrogeno2,@idtipoelectrogeno3,@idtipoelectrogeno4,@idtipoelectrogeno5,@bombaselectricas,@bombamotor,@bombamanual,@sistemaci,@detectorgas,@extintor21b,@extintor34b,@extintor55b,@extintorotros,@extractorgas,@baldes,@achicador,@balsas,@chalecos,@aros,@arosluz,@bengalas,@senaleslumi,@cohetes,@senalelumiflo,@babor,@estribor,@tope,@alcance,@horizonte,@linterna,@lineasfondeo,@anclas,@estachas,@inflador,@canaemergencia,@botiquin,@bichero,@remos,@barometro,@bocina,@campana,@cartas,@codbanderas,@codsenales,@compas,@compasmar,@compaspun,@coredera,@cronometro,@diario,@espejo,@linternaestanca,@pabellon,@prismaticos,@regla,@reflector,@sextante,@tablilladesvios,@transportador,@vhf,@rbl,@respondedor,@vhfportatil,@mf,@navtex,@gps,@radar,@sonda,@observaciones) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoEquipoSeguridad(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO " & _
                "equiposeguridad (descripcion) VALUES (@Descripcion) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoExpediente(@idcodigo int = 0,@idbuque int = 0,@idcliente int = 0,@idclienterepre int = 0,@descripcion " & _
                "nvarchar(250) = '',@idpropietario int = 0,@idpropietariorepre int = 0,@idexplotador int = 0,@idexplotadorepre int = 0,@idapoderado int = " & _
                "0,@idapoderadorepre int = 0,@idtituloembarcacion int = 0,@fecaducidadtitulo datetime = '1900-01-01',@despacho nvarchar(250) = " & _
                "'',@feciniciotitulo datetime = '1900-01-01',@fecfintitulo datetime = '1900-01-01',@idcontrato int = 0,@feciniciocontrato datetime = " & _
                "'1900-01-01',@fecfincontrato datetime = '1900-01-01',@observaciones nvarchar(1000) = '',@seguro bit = 0,@idseguro int = 0,@fecinicioseguro " & _
                "datetime = '1900-01-01',@fecfinseguro datetime = '1900-01-01',@valorasegurado nvarchar(250) = '',@notas nvarchar(250) = '',@cerseguridad " & _
                "bit = 0,@cerseguridadinicio datetime = '1900-01-01',@cerseguridadfin datetime = '1900-01-01',@cohetes bit = 0,@cohetesinicio datetime = " & _
                "'1900-01-01',@cohetefin datetime = '1900-01-01',@bengalas bit = 0,@bengalasinicio datetime = '1900-01-01',@bengalafin datetime = " & _
                "'1900-01-01',@navegabilidad bit = 0,@navagabilidadinicio datetime = '1900-01-01',@navegabilidadfin datetime = '1900-01-01',@materialnautico " & _
                "bit = 0,@materialnauticoinicio datetime = '1900-01-01',@materialnauticofin datetime = '1900-01-01',@radio bit = 0,@radioinicio datetime = " & _
                "'1900-01-01',@radiofin datetime = '1900-01-01',@radiobaliza bit = 0,@radiobalizainicio datetime = '1900-01-01',@radiobalizafin datetime = " & _
                "'1900-01-01',@hidroestatico bit = 0,@hidroestaticoinicio datetime = '1900-01-01',@hidroestaticofin datetime = '1900-01-01',@balsas bit = " & _
                "0,@balsasinicio datetime = '1900-01-01',@balsasfin datetime = '1900-01-01',@tablilla bit = 0,@tablillainicio datetime = " & _
                "'1900-01-01',@tablillafin datetime = '1900-01-01',@franco bit = 0,@francoinicio datetime = '1900-01-01',@francofin datetime = " & _
                "'1900-01-01',@sanitario bit = 0,@sanitarioinicio datetime = '1900-01-01',@sanitariofin datetime = '1900-01-01',@anual bit = 0,@anualinicio " & _
                "datetime = '1900-01-01',@anualfin datetime = '1900-01-01',@pesca bit = 0,@pescainicio datetime = '1900-01-01',@pescafin datetime = " & _
                "'1900-01-01',@certificado16 bit = 0,@certificado16inicio datetime = '1900-01-01',@certificado16fin datetime = '1900-01-01',@certificado17 " & _
                "bit = 0,@certificado17inicio datetime = '1900-01-01',@certificado17fin datetime = '1900-01-01',@certificado18 bit = 0,@certificado18inicio " & _
                "datetime = '1900-01-01',@certificado18fin datetime = '1900-01-01',@certificado19 bit = 0,@certificado19inicio datetime = " & _
                "'1900-01-01',@certificado19fin datetime = '1900-01-01',@certificado20 bit = 0,@certificado20inicio datetime = " & _
                "'1900-01-01',@certificado20fin datetime = '1900-01-01',@certificado21 bit = 0,@certificado21inicio datetime = " & _
                "'1900-01-01',@certificado21fin datetime = '1900-01-01',@certificado22 bit = 0,@certificado22inicio datetime = " & _
                "'1900-01-01',@certificado22fin datetime = '1900-01-01',@certificado23 bit = 0,@certificado23inicio datetime = " & _
                "'1900-01-01',@certificado23fin datetime = '1900-01-01',@certificado24 bit = 0,@certificado24inicio datetime = " & _
                "'1900-01-01',@certificado24fin datetime = '1900-01-01',@certificado25 bit = 0,@certificado25inicio datetime = " & _
                "'1900-01-01',@certificado25fin datetime = '1900-01-01',@certificado26 bit = 0,@certificado26inicio datetime = " & _
                "'1900-01-01',@certificado26fin datetime = '1900-01-01',@certificado27 bit = 0,@certificado27inicio datetime = " & _
                "'1900-01-01',@certificado27fin datetime = '1900-01-01',@certificado28 bit = 0,@certificado28inicio datetime = " & _
                "'1900-01-01',@certificado28fin datetime = '1900-01-01',@certificado29 bit = 0,@certificado29inicio datetime = " & _
                "'1900-01-01',@certificado29fin datetime = '1900-01-01',@imagen1 nvarchar(250) = '',@imagen2 nvarchar(250) = '',@imagen3 nvarchar(250) = " & _
                "'',@imagen4 nvarchar(250) = '',@imagen5 nvarchar(250) = '',@baja bit = 0,@fecbaja datetime = '1900-01-01',@motivobaja nvarchar(250) = " & _
                "'',@fecha datetime = '1900-01-01',@idcategorianavegacion int = 0,@idcaladero int = 0,@idpuretobase int = 0,@idmodalidad int = 0,@idcenso " & _
                "int = 0,@fecsituacion datetime = '1900-01-01',@fecentradaservicio datetime = '1900-01-01',@idcita int = 0,@idestado int = 0,@cta " & _
                "nvarchar(250) = '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@idcentro " & _
                "int = 0,@serie char(4) = '',@numero int = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO expediente " & _
                "(idcodigo,idbuque,idcliente,idclienterepre,descripcion,idpropietario,idpropietariorepre,idexplotador,idexplotadorepre,idapoderado,idapoderadorepre,idtituloembarcacion,fecaducidadtitulo,despacho,feciniciotitulo,fecfintitulo,idcontrato,feciniciocontrato,fecfincontrato,observaciones,seguro,idseguro,fecinicioseguro,fecfinseguro,valorasegurado,notas,cerseguridad,cerseguridadinicio,cerseguridadfin,cohetes,cohetesinicio,cohetefin,bengalas,bengalasinicio,bengalafin,navegabilidad,navagabilidadinicio,navegabilidadfin,materialnautico,materialnauticoinicio,materialnauticofin,radio,radioinicio,radiofin,radiobaliza,radiobalizainicio,radiobalizafin,hidroestatico,hidroestaticoinicio,hidroestaticofin,balsas,balsasinicio,balsasfin,tablilla,tablillainicio,tablillafin,franco,francoinicio,francofin,sanitario,sanitarioinicio,sanitariofin,anual,anualinicio,anualfin,pesca,pescainicio,pescafin,certificado16,certificado16inicio,certificado16fin,certificado17,certificado17inicio,certificado17fin,certificado18,certificado18inicio,certificado18fin,certificado19,certificado19inicio,certificado19fin,certificado20,certificado20inicio,certificado20fin,certificado21,certificado21inicio,certificado21fin,certificado22,certificado22inicio,certificado22fin,certificado23,certificado23inicio,certificado23fin,certificado24,certificado24inicio,certificado24fin,certificado25,certificado25inicio,certificado25fin,certificado26,certificado26inicio,certificado26fin,certificado27,certificado27inicio,certificado27fin,certificado28,certificado28inicio,certificado28fin,certificado29,certificado29inicio,certificado29fin,imagen1,imagen2,imagen3,imagen4,imagen5,baja,fecbaja,motivobaja,fecha,idcategorianavegacion,idcaladero,idpuretobase,idmodalidad,idcenso,fecsituacion,fecentradaservicio,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo) " & _
                "VALUES " & _
                "(@idcodigo,@idbuque,@idcliente,@idclienterepre,@descripcion,@idpropietario,@idpropietariorepre,@idexplotador,@idexplotadorepre,@idapoderado,@idapoderadorepre,@idtituloembarcacion,@fecaducidadtitulo,@despacho,@feciniciotitulo,@fecfintitulo,@idcontrato,@feciniciocontrato,@fecfincontrato,@observaciones,@seguro,@idseguro,@fecinicioseguro,@fecfinseguro,@valorasegurado,@notas,@cerseguridad,@cerseguridadinicio,@cerseguridadfin,@cohetes,@cohetesinicio,@cohetefin,@bengalas,@bengalasinicio,@bengalafin,@navegabilidad,@navagabilidadinicio,@navegabilidadfin,@materialnautico,@materialnauticoinicio,@materialnauticofin,@radio,@radioinicio,@radiofin,@radiobaliza,@radiobalizainicio,@radiobalizafin,@hidroestatico,@hidroestaticoinicio,@hidroestaticofin,@balsas,@balsasinicio,@balsasfin,@tablilla,@tablillainicio,@tablillafin,@franco,@francoinicio,@francofin,@sanitario,@sanitarioinicio,@sanitariofin,@anual,@anualinicio,@anualfin,@pesca,@pescainicio,@pescafin,@certificado16,@certificado16inicio,@certificado16fin,@certificado17,@certificado17inicio,@certificado17fin,@certificado18,@certificado18inicio,@certificado18fin,@certificado19,@certificado19inicio,@certificado19fin,@certificado20,@certificado20inicio,@certificado20fin,@certificado21,@certificado21inicio,@certificado21fin,@certificado22,@certificado22inicio,@certificado22fin,@certificado23,@certificado23inicio,@certificado23fin,@certificado24,@certificado24inicio,@certificado24fin,@certificado25,@certificado25inicio,@certificado25fin,@certificado26,@certificado26inicio,@certificado26fin,@certificado27,@certificado27inicio,@certificado27fin,@certificado28,@certificado28inicio,@certificado28fin,@certificado29,@certificado29inicio,@certificado29fin,@imagen1,@imagen2,@imagen3,@imagen4,@imagen5,@baja,@fecbaja,@motivobaja,@fecha,@idcategorianavegacion,@idcaladero,@idpuretobase,@idmodalidad,@idcenso,@fecsituacion,@fecentradaservicio,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@idcentro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoITB(@motivosolicitud int = 0,@idcliente int = 0,@idbuque int = 0,@identidadinspeccion int = " & _
                "0,@tipoinspeccion int = 0,@lugarinspeccion nvarchar(250) = '',@fechainspeccion datetime = '1900-01-01',@observaciones nvarchar(1000) = " & _
                "'',@idestado int = 0,@idsolicitud int = 0,@fecsolicitud datetime = '1900-01-01',@idcita int = 0,@pagado bit = 0,@fecpago datetime = " & _
                "'1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero int = 0,@idfpago int = " & _
                "0,@idcaja int = 0,@idusuario int = 0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO itb " & _
                "(motivosolicitud,idcliente,idbuque,identidadinspeccion,tipoinspeccion,lugarinspeccion,fechainspeccion,observaciones,idestado,idsolicitud,fecsolicitud,idcita,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario) " & _
                "VALUES " & _
                "(@motivosolicitud,@idcliente,@idbuque,@identidadinspeccion,@tipoinspeccion,@lugarinspeccion,@fechainspeccion,@observaciones,@idestado,@idsolicitud,@fecsolicitud,@idcita,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoMarcaMotor(@Descripcion nvarchar(250) = '',@modelo nvarchar(250) = '',@cilindrada nvarchar(250) = " & _
                "'',@ncilindros nvarchar(250) = '',@caracteristicas nvarchar(1000) = '',@cv nvarchar(250) = '',@imagen nvarchar(250) = '') WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO marcamotor (descripcion,modelo,cilindrada,ncilindros,caracteristicas,cv,imagen) VALUES " & _
                "(@Descripcion,@modelo,@cilindrada,@ncilindros,@caracteristicas,@cv,@imagen) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoMatriculacion(@Ejercicio int = 0,@centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0,@idcliente " & _
                "int = 0,@idrepresentante int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@dni bit = 0,@facturacompra bit = 0,@mod565 bit = " & _
                "0,@cerhomologacion bit = 0,@cerconformidad bit = 0,@cerfabricacion bit = 0,@adeudaduana bit = 0,@cermotor bit = 0,@adeudomotor bit = " & _
                "0,@cercontructor bit = 0,@cerunidades bit = 0,@cerbajapais bit = 0,@permisoaparatos bit = 0,@pagoT0 bit = 0,@otros nvarchar(250) = " & _
                "'',@nombre1 nvarchar(250) = '',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@nombre5 nvarchar(250) = " & _
                "'',@nombrerepre nvarchar(250) = '',@dnirepre nvarchar(250) = '',@domiciliorepre nvarchar(250) = '',@telefonorepre nvarchar(250) = " & _
                "'',@cprepre nvarchar(250) = '',@municipiorepre nvarchar(250) = '',@provinciarepre nvarchar(250) = '',@idlista int = " & _
                "0,@idcategorianavegacion int = 0,@personas int = 0,@idestado int = 0,@decha datetime = '1900-01-01',@cta nvarchar(250) = '',@idcita int = " & _
                "0) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO matriculacion " & _
                "(ejercicio,idcentro,serie,numero,idcliente,idrepresentante,idbuque,observaciones,dni,facturacompra,mod565,cerhomologacion,cerconformidad,cerfabricacion,adeudaduana,cermotor,adeudomotor,cercontructor,cerunidades,cerbajapais,permisoaparatos,pagot0,otros,nombre1,nombre2,nombre3,nombre4,nombre5,nombrerepre,dnirepre,domiciliorepre,telefonorepre,cprepre,municipiorepre,provinciarepre,idlista,idcategorianavegacion,personas,idestado,decha,cta,idcita) " & _
                "VALUES " & _
                "(@Ejercicio,@centro,@Serie,@Numero,@idcliente,@idrepresentante,@idbuque,@observaciones,@dni,@facturacompra,@mod565,@cerhomologacion,@cerconformidad,@cerfabricacion,@adeudaduana,@cermotor,@adeudomotor,@cercontructor,@cerunidades,@cerbajapais,@permisoaparatos,@pagoT0,@otros,@nombre1,@nombre2,@nombre3,@nombre4,@nombre5,@nombrerepre,@dnirepre,@domiciliorepre,@telefonorepre,@cprepre,@municipiorepre,@provinciarepre,@idlista,@idcategorianavegacion,@personas,@idestado,@decha,@cta,@idcita) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoPuerto(@Descripcion nvarchar(250) = '',@identidad int = 0,@email nvarchar(250) = '',@direccion nvarchar(250) " & _
                "= '',@poblacion nvarchar(250) = '',@provincia nvarchar(250) = '',@idpais int = 0,@cp nvarchar(250) = '',@telefono nvarchar(250) = '',@fax " & _
                "nvarchar(250) = '',@contacto nvarchar(250) = '',@observaciones nvarchar(1000) = '',@imagen nvarchar(250) = '') WITH ENCRYPTION AS SET " & _
                "NOCOUNT ON INSERT INTO puerto " & _
                "(descripcion,identidad,email,direccion,poblacion,provincia,idpais,cp,telefono,fax,contacto,observaciones,imagen) VALUES " & _
                "(@Descripcion,@identidad,@email,@direccion,@poblacion,@provincia,@idpais,@cp,@telefono,@fax,@contacto,@observaciones,@imagen) RETURN " & _
                "SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoSolicitud(@idcodigo int = 0,@tipo int = 0,@tiposolicitud int = 0,@tipoduplicado int = 0,@tipodoc int = " & _
                "0,@motivosolicitud int = 0,@identidadinspeccion int = 0,@tipoinspeccion int = 0,@idtaller int = 0,@idmotordes int = 0,@idmotormon int = " & _
                "0,@tipoprocedimiento int = 0,@idnotificacion int = 0,@idbuque int = 0,@idlista int = 0,@idcategorianavegacion int = 0,@personas int = " & _
                "0,@idcliente int = 0,@idclienterepre int = 0,@idpropietario int = 0,@idpropietariorepre int = 0,@idexplotador int = 0,@idexplotadorepre int " & _
                "= 0,@idapoderado int = 0,@idapoderadorepre int = 0,@idsanitario int = 0,@calidadde int = 0,@idpuertorev int = 0,@idproxpuerto int = " & _
                "0,@tripulantes int = 0,@idaseguradoracausante int = 0,@idbuquecausante int = 0,@idbuqueafectado int = 0,@titulo int = 0,@tarjeta int = " & _
                "0,@certificado int = 0,@libreta int = 0,@fecsolicitud datetime = '1900-01-01',@fechainspeccion datetime = '1900-01-01',@fecinicio datetime " & _
                "= '1900-01-01',@fecpreveta datetime = '1900-01-01',@fecprevsalida datetime = '1900-01-01',@dfecha datetime = '1900-01-01',@hfecha datetime " & _
                "= '1900-01-01',@lugarinspeccion nvarchar(250) = '',@asunto nvarchar(1000) = '',@examinando ntext = '',@resultado ntext = '',@considerando " & _
                "ntext = '',@otraparte ntext = '',@conclusion ntext = '',@propone ntext = '',@ccsegs nvarchar(250) = '',@nivelsanitario nvarchar(250) = " & _
                "'',@locapuerto nvarchar(250) = '',@nombre nvarchar(250) = '',@sustancias nvarchar(250) = '',@tipoboti nvarchar(250) = '',@tipobarco " & _
                "nvarchar(250) = '',@idarmadorcausante nvarchar(250) = '',@idpatroncausante int = 0,@idpropietariocausante int = 0,@polizacausante " & _
                "nvarchar(250) = '',@idarmadorafectado int = 0,@idpatronafectado int = 0,@idpropietarioafectado int = 0,@idaseguradoraafectado int = " & _
                "0,@polizaafectado nvarchar(250) = '',@situaciongeolatcausante nvarchar(250) = '',@situaciongeoloncausante nvarchar(250) = " & _
                "'',@situaciongeolatafectado nvarchar(250) = '',@situaciongeolonafectado nvarchar(250) = '',@tiempoduro nvarchar(250) = '',@fecha datetime = " & _
                "'1900-01-01',@condicionesmar nvarchar(250) = '',@condicionesviento nvarchar(250) = '',@condicionesvisibilidad nvarchar(250) = " & _
                "'',@condicionesotra nvarchar(250) = '',@millasnavegadascausante nvarchar(250) = '',@millasapuertobasecausante nvarchar(250) = " & _
                "'',@millasnavegadasafectado nvarchar(250) = '',@millaspuertobaseafectado nvarchar(250) = '',@sisonpesqueros nvarchar(250) = " & _
                "'',@dureacionmarea nvarchar(250) = '',@sipescacantidad nvarchar(250) = '',@caluficacionincidencia nvarchar(250) = '',@danoscausados " & _
                "nvarchar(250) = '',@durancionmarea nvarchar(250) = '',@acuerdo nvarchar(250) = '',@observaciones nvarchar(1000) = '',@opcion1 bit = " & _
                "0,@opcion2 bit = 0,@opcion3 bit = 0,@opcion4 bit = 0,@opcion5 bit = 0,@opcion6 bit = 0,@opcion7 bit = 0,@opcion8 bit = 0,@opcion9 bit = " & _
                "0,@opcion10 bit = 0,@opcion11 bit = 0,@opcion12 bit = 0,@opcion13 bit = 0,@opcion14 bit = 0,@opcion15 bit = 0,@opcion16 bit = 0,@opcion17 " & _
                "bit = 0,@opcion18 bit = 0,@opcion19 bit = 0,@opcion20 bit = 0,@opcion21 bit = 0,@opcion22 bit = 0,@opcion23 bit = 0,@opcion24 bit = " & _
                "0,@opcion25 bit = 0,@opcion26 bit = 0,@opcion27 bit = 0,@opcion28 bit = 0,@opcion29 bit = 0,@opcion30 bit = 0,@opcion31 bit = 0,@opcion32 " & _
                "bit = 0,@opcion33 bit = 0,@opcion34 bit = 0,@opcion35 bit = 0,@opcion36 bit = 0,@opcion37 bit = 0,@opcion38 bit = 0,@opcion39 bit = " & _
                "0,@opcion40 bit = 0,@cantidad1 float = 0,@cantidad2 float = 0,@cantidad3 float = 0,@cantidad4 float = 0,@cantidad5 float = 0,@cantidad6 " & _
                "float = 0,@cantidad7 float = 0,@cantidad8 float = 0,@cantidad9 float = 0,@cantidad10 float = 0,@idcapitania int = 0,@autoriza nvarchar(250) " & _
                "= '',@dniautoriza nvarchar(250) = '',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo " & _
                "nvarchar(250) = '',@nombre1 nvarchar(250) = '',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita " & _
                "int = 0,@idestado int = 0,@cta nvarchar(250) = '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = " & _
                "0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = " & _
                "0,@idarticulo nvarchar(250) = '',@fi1 datetime = '1900-01-01',@ff1 datetime = '1900-01-01',@fi2 datetime = '1900-01-01',@ff2 datetime = " & _
                "'1900-01-01',@fi3 datetime = '1900-01-01',@ff3 datetime = '1900-01-01',@fi4 datetime = '1900-01-01',@ff4 datetime = '1900-01-01',@fi5 " & _
                "datetime = '1900-01-01',@ff5 datetime = '1900-01-01',@fi6 datetime = '1900-01-01',@ff6 datetime = '1900-01-01',@fi7 datetime = " & _
                "'1900-01-01',@ff7 datetime = '1900-01-01',@fi8 datetime = '1900-01-01',@ff8 datetime = '1900-01-01',@fi9 datetime = '1900-01-01',@ff9 " & _
                "datetime = '1900-01-01',@fi10 datetime = '1900-01-01',@ff10 datetime = '1900-01-01',@fi11 datetime = '1900-01-01',@ff11 datetime = " & _
                "'1900-01-01',@fi12 datetime = '1900-01-01',@ff12 datetime = '1900-01-01',@fi13 datetime = '1900-01-01',@ff13 datetime = '1900-01-01',@fi14 " & _
                "datetime = '1900-01-01',@ff14 datetime = '1900-01-01',@fi15 datetime = '1900-01-01',@ff15 datetime = '1900-01-01',@fi16 datetime = " & _
                "'1900-01-01',@ff16 datetime = '1900-01-01',@fi17 datetime = '1900-01-01',@ff17 datetime = '1900-01-01',@fi18 datetime = '1900-01-01',@ff18 " & _
                "datetime = '1900-01-01',@fi19 datetime = '1900-01-01',@ff19 datetime = '1900-01-01',@fi20 datetime = '1900-01-01',@ff20 datetime = " & _
                "'1900-01-01',@fi21 datetime = '1900-01-01',@ff21 datetime = '1900-01-01',@fi22 datetime = '1900-01-01',@ff22 datetime = '1900-01-01',@fi23 " & _
                "datetime = '1900-01-01',@ff23 datetime = '1900-01-01',@fi24 datetime = '1900-01-01',@ff24 datetime = '1900-01-01',@fi25 datetime = " & _
                "'1900-01-01',@ff25 datetime = '1900-01-01',@fi26 datetime = '1900-01-01',@ff26 datetime = '1900-01-01',@fi27 datetime = '1900-01-01',@ff27 " & _
                "datetime = '1900-01-01',@fi28 datetime = '1900-01-01',@ff28 datetime = '1900-01-01',@fi29 datetime = '1900-01-01',@ff29 datetime = " & _
                "'1900-01-01',@fi30 datetime = '1900-01-01',@ff30 datetime = '1900-01-01',@fi31 datetime = '1900-01-01',@ff31 datetime = '1900-01-01',@fi32 " & _
                "datetime = '1900-01-01',@ff32 datetime = '1900-01-01',@fi33 datetime = '1900-01-01',@ff33 datetime = '1900-01-01',@fi34 datetime = " & _
                "'1900-01-01',@ff34 datetime = '1900-01-01',@fi35 datetime = '1900-01-01',@ff35 datetime = '1900-01-01',@fi36 datetime = '1900-01-01',@ff36 " & _
                "datetime = '1900-01-01',@fi37 datetime = '1900-01-01',@ff37 datetime = '1900-01-01',@fi38 datetime = '1900-01-01',@ff38 datetime = " & _
                "'1900-01-01',@fi39 datetime = '1900-01-01',@ff39 datetime = '1900-01-01',@fi40 datetime = '1900-01-01',@ff40 datetime = '1900-01-01') WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON INSERT INTO solicitud " & _
                "(idcodigo,tipo,tiposolicitud,tipoduplicado,tipodoc,motivosolicitud,identidadinspeccion,tipoinspeccion,idtaller,idmotordes,idmotormon,tipoprocedimiento,idnotificacion,idbuque,idlista,idcategorianavegacion,personas,idcliente,idclienterepre,idpropietario,idpropietariorepre,idexplotador,idexplotadorepre,idapoderado,idapoderadorepre,idsanitario,calidadde,idpuertorev,idproxpuerto,tripulantes,idaseguradoracausante,idbuquecausante,idbuqueafectado,titulo,tarjeta,certificado,libreta,fecsolicitud,fechainspeccion,fecinicio,fecpreveta,fecprevsalida,dfecha,hfecha,lugarinspeccion,asunto,examinando,resultado,considerando,otraparte,conclusion,propone,ccsegs,nivelsanitario,locapuerto,nombre,sustancias,tipoboti,tipobarco,idarmadorcausante,idpatroncausante,idpropietariocausante,polizacausante,idarmadorafectado,idpatronafectado,idpropietarioafectado,idaseguradoraafectado,polizaafectado,situaciongeolatcausante,situaciongeoloncausante,situaciongeolatafectado,situaciongeolonafectado,tiempoduro,fecha,condicionesmar,condicionesviento,condicionesvisibilidad,condicionesotra,millasnavegadascausante,millasapuertobasecausante,millasnavegadasafectado,millaspuertobaseafectado,sisonpesqueros,dureacionmarea,sipescacantidad,caluficacionincidencia,danoscausados,durancionmarea,acuerdo,observaciones,opcion1,opcion2,opcion3,opcion4,opcion5,opcion6,opcion7,opcion8,opcion9,opcion10,opcion11,opcion12,opcion13,opcion14,opcion15,opcion16,opcion17,opcion18,opcion19,opcion20,opcion21,opcion22,opcion23,opcion24,opcion25,opcion26,opcion27,opcion28,opcion29,opcion30,opcion31,opcion32,opcion33,opcion34,opcion35,opcion36,opcion37,opcion38,opcion39,opcion40,cantidad1,cantidad2,cantidad3,cantidad4,cantidad5,cantidad6,cantidad7,cantidad8,cantidad9,cantidad10,idcapitania,autoriza,dniautoriza,ubicada,distrito,zona,tiempo,nombre1,nombre2,nombre3,nombre4,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo,fi1,ff1,fi2,ff2,fi3,ff3,fi4,ff4,fi5,ff5,fi6,ff6,fi7,ff7,fi8,ff8,fi9,ff9,fi10,ff10,fi11,ff11,fi12,ff12,fi13,ff13,fi14,ff14,fi15,ff15,fi16,ff16,fi17,ff17,fi18,ff18,fi19,ff19,fi20,ff20,fi21,ff21,fi22,ff22,fi23,ff23,fi24,ff24,fi25,ff25,fi26,ff26,fi27,ff27,fi28,ff28,fi29,ff29,fi30,ff30,fi31,ff31,fi32,ff32,fi33,ff33,fi34,ff34,fi35,ff35,fi36,ff36,fi37,ff37,fi38,ff38,fi39,ff39,fi40,ff40) " & _
                "VALUES " & _
                "(@idcodigo,@tipo,@tiposolicitud,@tipoduplicado,@tipodoc,@motivosolicitud,@identidadinspeccion,@tipoinspeccion,@idtaller,@idmotordes,@idmotormon,@tipoprocedimiento,@idnotificacion,@idbuque,@idlista,@idcategorianavegacion,@personas,@idcliente,@idclienterepre,@idpropietario,@idpropietariorepre,@idexplotador,@idexplotadorepre,@idapoderado,@idapoderadorepre,@idsanitario,@calidadde,@idpuertorev,@idproxpuerto,@tripulantes,@idaseguradoracausante,@idbuquecausante,@idbuqueafectado,@titulo,@tarjeta,@certificado,@libreta,@fecsolicitud,@fechainspeccion,@fecinicio,@fecpreveta,@fecprevsalida,@dfecha,@hfecha,@lugarinspeccion,@asunto,@examinando,@resultado,@considerando,@otraparte,@conclusion,@propone,@ccsegs,@nivelsanitario,@locapuerto,@nombre,@sustancias,@tipoboti,@tipobarco,@idarmadorcausante,@idpatroncausante,@idpropietariocausante,@polizacausante,@idarmadorafectado,@idpatronafectado,@idpropietarioafectado,@idaseguradoraafectado,@polizaafectado,@situaciongeolatcausante,@situaciongeoloncausante,@situaciongeolatafectado,@situaciongeolonafectado,@tiempoduro,@fecha,@condicionesmar,@condicionesviento,@condicionesvisibilidad,@condicionesotra,@millasnavegadascausante,@millasapuertobasecausante,@millasnavegadasafectado,@millaspuertobaseafectado,@sisonpesqueros,@dureacionmarea,@sipescacantidad,@caluficacionincidencia,@danoscausados,@durancionmarea,@acuerdo,@observaciones,@opcion1,@opcion2,@opcion3,@opcion4,@opcion5,@opcion6,@opcion7,@opcion8,@opcion9,@opcion10,@opcion11,@opcion12,@opcion13,@opcion14,@opcion15,@opcion16,@opcion17,@opcion18,@opcion19,@opcion20,@opcion21,@opcion22,@opcion23,@opcion24,@opcion25,@opcion26,@opcion27,@opcion28,@opcion29,@opcion30,@opcion31,@opcion32,@opcion33,@opcion34,@opcion35,@opcion36,@opcion37,@opcion38,@opcion39,@opcion40,@cantidad1,@cantidad2,@cantidad3,@cantidad4,@cantidad5,@cantidad6,@cantidad7,@cantidad8,@cantidad9,@cantidad10,@idcapitania,@autoriza,@dniautoriza,@ubicada,@distrito,@zona,@tiempo,@nombre1,@nombre2,@nombre3,@nombre4,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo,@fi1,@ff1,@fi2,@ff2,@fi3,@ff3,@fi4,@ff4,@fi5,@ff5,@fi6,@ff6,@fi7,@ff7,@fi8,@ff8,@fi9,@ff9,@fi10,@ff10,@fi11,@ff11,@fi12,@ff12,@fi13,@ff13,@fi14,@ff14,@fi15,@ff15,@fi16,@ff16,@fi17,@ff17,@fi18,@ff18,@fi19,@ff19,@fi20,@ff20,@fi21,@ff21,@fi22,@ff22,@fi23,@ff23,@fi24,@ff24,@fi25,@ff25,@fi26,@ff26,@fi27,@ff27,@fi28,@ff28,@fi29,@ff29,@fi30,@ff30,@fi31,@ff31,@fi32,@ff32,@fi33,@ff33,@fi34,@ff34,@fi35,@ff35,@fi36,@ff36,@fi37,@ff37,@fi38,@ff38,@fi39,@ff39,@fi40,@ff40) " & _
                "RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoTitulos(@fecsolicitud datetime = '1900-01-01',@tiposolicitud int = 0,@tipoduplicado int = 0,@tipodoc int = " & _
                "0,@idpropietario int = 0,@idexplotador int = 0,@idapoderado int = 0,@idbuque int = 0,@observaciones nvarchar(1000) = '',@titulo int = " & _
                "0,@tarjeta int = 0,@certificado int = 0,@libreta int = 0,@opcion1 bit = 0,@opcion2 bit = 0,@opcion3 bit = 0,@opcion4 bit = 0,@opcion5 bit = " & _
                "0,@opcion6 bit = 0,@opcion7 bit = 0,@opcion8 bit = 0,@opcion9 bit = 0,@opcion10 bit = 0,@opcion11 bit = 0,@opcion12 bit = 0,@opcion13 bit = " & _
                "0,@opcion14 bit = 0,@opcion15 bit = 0,@opcion16 bit = 0,@opcion17 bit = 0,@opcion18 bit = 0,@opcion19 bit = 0,@opcion20 bit = 0,@opcion21 " & _
                "bit = 0,@opcion22 bit = 0,@opcion23 bit = 0,@opcion24 bit = 0,@opcion25 bit = 0,@opcion26 bit = 0,@opcion27 bit = 0,@opcion28 bit = " & _
                "0,@opcion29 bit = 0,@opcion30 bit = 0,@opcion31 bit = 0,@opcion32 bit = 0,@opcion33 bit = 0,@opcion34 bit = 0,@opcion35 bit = 0,@opcion36 " & _
                "bit = 0,@opcion37 bit = 0,@opcion38 bit = 0,@opcion39 bit = 0,@opcion40 bit = 0,@autoriza nvarchar(250) = '',@dniautoriza nvarchar(250) = " & _
                "'',@ubicada nvarchar(250) = '',@distrito nvarchar(250) = '',@zona nvarchar(250) = '',@tiempo nvarchar(250) = '',@nombre1 nvarchar(250) = " & _
                "'',@nombre2 nvarchar(250) = '',@nombre3 nvarchar(250) = '',@nombre4 nvarchar(250) = '',@idcita int = 0,@idestado int = 0,@cta nvarchar(250) " & _
                "= '',@pagado bit = 0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@centro int = 0,@serie " & _
                "char(4) = '',@numero numeric(18,0) = 0,@idfpago int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION " & _
                "AS SET NOCOUNT ON INSERT INTO titulos " & _
                "(fecsolicitud,tiposolicitud,tipoduplicado,tipodoc,idpropietario,idexplotador,idapoderado,idbuque,observaciones,titulo,tarjeta,certificado,libreta,opcion1,opcion2,opcion3,opcion4,opcion5,opcion6,opcion7,opcion8,opcion9,opcion10,opcion11,opcion12,opcion13,opcion14,opcion15,opcion16,opcion17,opcion18,opcion19,opcion20,opcion21,opcion22,opcion23,opcion24,opcion25,opcion26,opcion27,opcion28,opcion29,opcion30,opcion31,opcion32,opcion33,opcion34,opcion35,opcion36,opcion37,opcion38,opcion39,opcion40,autoriza,dniautoriza,ubicada,distrito,zona,tiempo,nombre1,nombre2,nombre3,nombre4,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,idcentro,serie,numero,idfpago,idcaja,idusuario,idarticulo) " & _
                "VALUES " & _
                "(@fecsolicitud,@tiposolicitud,@tipoduplicado,@tipodoc,@idpropietario,@idexplotador,@idapoderado,@idbuque,@observaciones,@titulo,@tarjeta,@certificado,@libreta,@opcion1,@opcion2,@opcion3,@opcion4,@opcion5,@opcion6,@opcion7,@opcion8,@opcion9,@opcion10,@opcion11,@opcion12,@opcion13,@opcion14,@opcion15,@opcion16,@opcion17,@opcion18,@opcion19,@opcion20,@opcion21,@opcion22,@opcion23,@opcion24,@opcion25,@opcion26,@opcion27,@opcion28,@opcion29,@opcion30,@opcion31,@opcion32,@opcion33,@opcion34,@opcion35,@opcion36,@opcion37,@opcion38,@opcion39,@opcion40,@autoriza,@dniautoriza,@ubicada,@distrito,@zona,@tiempo,@nombre1,@nombre2,@nombre3,@nombre4,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@centro,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoValoracion(@descripcion nvarchar(250) = '',@fecha datetime = '1900-01-01',@idcliente int = 0,@idbuque int = " & _
                "0,@idpropulsion int = 0,@idfabricante int = 0,@idmodelo int = 0,@idcombustible int = 0,@idmaxmotores int = 0,@potenciau int = 0,@nserie1 " & _
                "nvarchar(250) = '',@nserie2 nvarchar(250) = '',@anosuso int = 0,@fecmatri datetime = '1900-01-01',@idgestion1 int = 0,@texto1 " & _
                "nvarchar(1000) = '',@cantidad1 float = 0,@precio1 money = 0,@dto1 float = 0,@idgestion2 int = 0,@texto2 nvarchar(1000) = '',@cantidad2 " & _
                "float = 0,@precio2 money = 0,@dto2 float = 0,@idgestion3 int = 0,@texto3 nvarchar(1000) = '',@cantidad3 float = 0,@precio3 money = 0,@dto3 " & _
                "float = 0,@idgestion4 int = 0,@texto4 nvarchar(1000) = '',@cantidad4 float = 0,@precio4 money = 0,@dto4 float = 0,@idgestion5 int = " & _
                "0,@texto5 nvarchar(1000) = '',@cantidad5 float = 0,@precio5 money = 0,@dto5 float = 0,@idgestion6 int = 0,@texto6 nvarchar(1000) = " & _
                "'',@cantidad6 float = 0,@precio6 money = 0,@dto6 float = 0,@idgestion7 int = 0,@texto7 nvarchar(1000) = '',@cantidad7 float = 0,@precio7 " & _
                "money = 0,@dto7 float = 0,@idgestion8 int = 0,@texto8 nvarchar(1000) = '',@cantidad8 float = 0,@precio8 money = 0,@dto8 float = " & _
                "0,@idgestion9 int = 0,@texto9 nvarchar(1000) = '',@cantidad9 float = 0,@precio9 money = 0,@dto9 float = 0,@idgestion10 int = 0,@texto10 " & _
                "nvarchar(1000) = '',@cantidad10 float = 0,@precio10 money = 0,@dto10 float = 0,@idgestion11 int = 0,@texto11 nvarchar(1000) = " & _
                "'',@cantidad11 float = 0,@precio11 money = 0,@dto11 float = 0,@idcita int = 0,@idestado int = 0,@cta nvarchar(250) = '',@pagado bit = " & _
                "0,@fecpago datetime = '1900-01-01',@entregado money = 0,@importe money = 0,@ejercicio int = 0,@serie char(4) = '',@numero int = 0,@idfpago " & _
                "int = 0,@idcaja int = 0,@idusuario int = 0,@idarticulo nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO valoracion " & _
                "(descripcion,fecha,idcliente,idbuque,idpropulsion,idfabricante,idmodelo,idcombustible,idmaxmotores,potenciau,nserie1,nserie2,anosuso,fecmatri,idgestion1,texto1,cantidad1,precio1,dto1,idgestion2,texto2,cantidad2,precio2,dto2,idgestion3,texto3,cantidad3,precio3,dto3,idgestion4,texto4,cantidad4,precio4,dto4,idgestion5,texto5,cantidad5,precio5,dto5,idgestion6,texto6,cantidad6,precio6,dto6,idgestion7,texto7,cantidad7,precio7,dto7,idgestion8,texto8,cantidad8,precio8,dto8,idgestion9,texto9,cantidad9,precio9,dto9,idgestion10,texto10,cantidad10,precio10,dto10,idgestion11,texto11,cantidad11,precio11,dto11,idcita,idestado,cta,pagado,fecpago,entregado,importe,ejercicio,serie,numero,idfpago,idcaja,idusuario,idarticulo) " & _
                "VALUES " & _
                "(@descripcion,@fecha,@idcliente,@idbuque,@idpropulsion,@idfabricante,@idmodelo,@idcombustible,@idmaxmotores,@potenciau,@nserie1,@nserie2,@anosuso,@fecmatri,@idgestion1,@texto1,@cantidad1,@precio1,@dto1,@idgestion2,@texto2,@cantidad2,@precio2,@dto2,@idgestion3,@texto3,@cantidad3,@precio3,@dto3,@idgestion4,@texto4,@cantidad4,@precio4,@dto4,@idgestion5,@texto5,@cantidad5,@precio5,@dto5,@idgestion6,@texto6,@cantidad6,@precio6,@dto6,@idgestion7,@texto7,@cantidad7,@precio7,@dto7,@idgestion8,@texto8,@cantidad8,@precio8,@dto8,@idgestion9,@texto9,@cantidad9,@precio9,@dto9,@idgestion10,@texto10,@cantidad10,@precio10,@dto10,@idgestion11,@texto11,@cantidad11,@precio11,@dto11,@idcita,@idestado,@cta,@pagado,@fecpago,@entregado,@importe,@ejercicio,@serie,@numero,@idfpago,@idcaja,@idusuario,@idarticulo) " & _
                "RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_NuevoZonaNavegacion(@zona nvarchar(250) = '',@limite nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT " & _
                "INTO zonanavegacion (zona,limite) VALUES (@zona,@limite) RETURN SCOPE_IDENTITY()",
            "CREATE PROCEDURE  gestion_UltimoExpediente(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(numero) FROM expediente WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND " & _
                "serie = @Serie), 0)",
            "CREATE PROCEDURE  gestion_UltimoMatriculacion(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(18,0) = 0) WITH " & _
                "ENCRYPTION AS SET NOCOUNT ON RETURN ISNULL((SELECT MAX(numero) FROM matriculacion WHERE ejercicio = @Ejercicio AND idcentro = @Centro AND " & _
                "serie = @Serie), 0)"
        }
    End Function
End Class
