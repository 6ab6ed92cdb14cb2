Imports System.IO
Imports System.Data.SqlClient

Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates seven tables and twenty-eight stored procedures, in that order, over one connection
    ''' built from the Servidor connection string. Form1's progress bar advances one step per
    ''' object. It then calls CreaRegistros twice and appends the final count to zalrera.txt. Every
    ''' statement is a plain CREATE, so the database must not already hold any of these objects. The
    ''' first failure jumps to the Catch, which keeps the objects already made and skips the rest,
    ''' including CreaRegistros and the log line.
    ''' </summary>
    Sub CreaTablasZalreRa(ByVal Servidor As String)
        ' The bar is shown and set to zero before any work, so it starts empty on every run.
        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0
        ' Contador counts finished steps and is also the progress value. It goes up before each
        ' CREATE but is copied to the bar only after that CREATE succeeds, so after a failure the
        ' bar shows the last step that completed.
        Dim Contador As Integer = 0
        ' Declared outside the Try so the Finally block can still reach it and close it if an
        ' exception is thrown after opening.
        Dim Conn As SqlConnection = Nothing
        Try
            Dim objCommand As SqlCommand
            Conn = New SqlConnection(Servidor)
            ' A newly built SqlConnection starts Closed, so this always opens it. An unreachable
            ' server throws here, before any object is created, and control goes to the Catch.
            If Conn.State = ConnectionState.Closed Then Conn.Open()
            ' The maximum equals the number of steps below: 7 tables plus 28 procedures make 35,
            ' so the last step fills the bar. After the seven tables it reads 7 of 35, or 20
            ' percent. If a step is added or removed, this number must change too, because setting
            ' Value above Maximum throws.
            Form1.ProgressBar1.Maximum = 35
            Contador = 0

            Contador = Contador + 1

            ' accesos keys a row on user, application and option text together, so an option
            ' appears once per user and application. A second insert of the same triple fails on
            ' PK_accesos.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[accesos]([idusuario] [int] NOT NULL,[aplicacion] [int] NOT NULL,[opcion] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[visible] [bit] NOT NULL,[url] [char](255) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_accesos] PRIMARY KEY NONCLUSTERED ([idusuario] ASC,[aplicacion] ASC,[opcion] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' aviso is keyed on ejercicio, centro, serie, numero and usuario, so one numbered
            ' notice can exist once for each recipient user.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[aviso]([ejercicio] [int] NOT NULL,[centro] [int] NOT NULL,[serie] [char](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[numero] [numeric](9, 0) NOT NULL,[usuariocrea] [int] NOT NULL,[usuario] [int] NOT NULL,[clipro] [int] NOT NULL,[idclipro] [numeric](10, 0) NOT NULL,[asunto] [nvarchar](400) COLLATE Modern_Spanish_CI_AS NOT NULL,[fecha] [datetime] NOT NULL,[idprioridad] [int] NOT NULL,[idestado] [int] NOT NULL,[aplicacion] [int] NOT NULL,[documento] [nvarchar](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[recordarhasta] [datetime] NOT NULL,CONSTRAINT [PK_aviso] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[centro] ASC,[serie] ASC,[numero] ASC,[usuario] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' idempresa is an identity that starts at 1 and steps by 1. The procedures that insert
            ' companies never pass it; they read it back through SCOPE_IDENTITY.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[empresas]([idempresa] [int] IDENTITY(1,1) NOT NULL,[nombrefiscal] [nvarchar](200) NOT NULL,[nombrecomercial] [nvarchar](200) NOT NULL,[ejercicio] [int] NOT NULL,[direccion] [nvarchar](200) NOT NULL,[poblacion] [nvarchar](150) NOT NULL,[codpostal] [nvarchar](50) NOT NULL,[provincia] [nvarchar](150) NOT NULL,[telefono] [nvarchar](15) NOT NULL,[fax] [nvarchar](15) NOT NULL,[nif] [nvarchar](15) NOT NULL,[fecha_alta] [datetime] NOT NULL,[fecha_baja] [datetime] NOT NULL,[directorio] [char](255) NOT NULL,[razonbaja] [char](200) NOT NULL,CONSTRAINT [PK_empresas] PRIMARY KEY NONCLUSTERED ([idempresa] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' errores is keyed on error id and language together, which allows one text and
            ' caption per language for each id.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[errores]([iderror] [int] IDENTITY(1,1) NOT NULL,[texto] [char](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[caption] [char](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[idioma] [int] NOT NULL,CONSTRAINT [PK_errores] PRIMARY KEY NONCLUSTERED ([iderror] ASC,[idioma] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' grupos holds the four permission flags crear, modificar, borrar and propiedades,
            ' which ges_NuevoGrupo and ges_ActualizaGrupo write together.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[grupos]([idgrupo] [int] IDENTITY(1,1) NOT NULL,[descripcion] [char](40) COLLATE Modern_Spanish_CI_AS NOT NULL,[observaciones] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[crear] [bit] NOT NULL,[modificar] [bit] NOT NULL,[borrar] [bit] NOT NULL,[propiedades] [bit] NOT NULL,CONSTRAINT [PK_grupos] PRIMARY KEY NONCLUSTERED ([idgrupo] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            objCommand = New SqlCommand("CREATE TABLE [dbo].[quien]([idcodigo] [int] IDENTITY(1,1) NOT NULL,[descripcion] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_quien] PRIMARY KEY CLUSTERED ([idcodigo] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' login uses the case-sensitive Modern_Spanish_CS_AS collation, while the other text
            ' columns use the case-insensitive CI_AS one. So lookups by login, such as
            ' ges_LeeUsuario, treat 'Ana' and 'ana' as different values. The bits acceso1 to
            ' acceso15 are read one at a time by ges_LeeAccesos.
            objCommand = New SqlCommand("CREATE TABLE [dbo].[usuarios]([idusuario] [int] IDENTITY(1,1) NOT NULL,[login] [nvarchar](200) COLLATE Modern_Spanish_CS_AS NOT NULL,[password] [nvarchar](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[fecha_alta] [datetime] NOT NULL,[fecha_baja] [datetime] NOT NULL,[fecha_entrada] [datetime] NOT NULL,[fecha_salida] [datetime] NOT NULL,[idgrupo] [int] NOT NULL,[activo] [bit] NOT NULL,[idioma] [int] NOT NULL,[ult_empresa] [int] NOT NULL,[ult_ejercicio] [int] NOT NULL,[supervisor] [bit] NOT NULL,[crear] [bit] NOT NULL,[borrar] [bit] NOT NULL,[imprimir] [bit] NOT NULL,[foto] [char](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[nombre] [char](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[idcliente] [numeric](10, 0) NOT NULL,[razonbaja] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[modificar] [bit] NOT NULL,[propiedades] [bit] NOT NULL,[nivel] [int] NOT NULL,[acceso1] [bit] NOT NULL,[acceso2] [bit] NOT NULL,[acceso3] [bit] NOT NULL,[acceso4] [bit] NOT NULL,[acceso5] [bit] NOT NULL,[acceso6] [bit] NOT NULL,[acceso7] [bit] NOT NULL,[acceso8] [bit] NOT NULL,[acceso9] [bit] NOT NULL,[acceso10] [bit] NOT NULL,[acceso11] [bit] NOT NULL,[acceso12] [bit] NOT NULL,[acceso13] [bit] NOT NULL,[acceso14] [bit] NOT NULL,[acceso15] [bit] NOT NULL,CONSTRAINT [PK_usuarios] PRIMARY KEY CLUSTERED ([idusuario] ASC))", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Works as an upsert. The SELECT sets @@ROWCOUNT: zero rows inserts a new access row
            ' with an empty url, otherwise the existing row's visible flag is updated. The SELECT
            ' also sends its rows back to the caller as a result set.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_ActualizaAccesoMenu(@idUsuario int = 0,@idAplicacion int = 0,@Opcion char(200) = '',@Visible bit = false) WITH ENCRYPTION AS SET NOCOUNT ON select * FROM accesos WHERE idUsuario=@idUsuario and aplicacion=@idAplicacion and opcion=@opcion IF @@ROWCOUNT = 0 BEGIN INSERT INTO accesos (idusuario,aplicacion,opcion,visible,url) VALUES (@idUsuario,@idAplicacion,@Opcion,@Visible,'') End Else BEGIN Update accesos SET opcion=@Opcion,visible=@Visible WHERE idUsuario=@idUsuario and aplicacion=@idAplicacion and opcion=@opcion END", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador


            Contador = Contador + 1

            ' Overwrites every descriptive and flag column of the group whose idgrupo equals
            ' @idcodigo. It returns the number of rows changed: 1 when the group exists and 0
            ' otherwise, since idgrupo is the key.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_ActualizaGrupo(@idcodigo int = 0,@Descripcion char(40) = '',@observaciones char(200) = '',@crear bit = false,@modificar bit = false,@borrar bit = false,@propiedades bit = false) WITH ENCRYPTION AS SET NOCOUNT ON update grupos SET descripcion=@Descripcion,observaciones=@observaciones,crear=@crear,modificar=@modificar,borrar=@borrar,propiedades=@propiedades WHERE  idgrupo=@idcodigo RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Overwrites every column of the user row whose idusuario equals @registro. Any
            ' parameter the caller leaves out takes its default, so that column is reset to an
            ' empty string, zero or false. The return value is the row count, 1 or 0.
            objCommand = New SqlCommand("CREATE PROCEDURE ges_ActualizaUsuario(@registro int = 0,@login nvarchar (200) = '',@password nvarchar (200) = '',@fecha_alta DATETIME='',@fecha_baja DATETIME='',@fecha_entrada DATETIME='',@fecha_salida DATETIME='',@idgrupo int = 0,@activo bit = False,@idioma int = 0,@ult_empresa int = 0,@ult_ejercicio int = 0,@supervisor bit = False,@crear bit = false,@borrar bit = false,@imprimir bit = false,@foto char(255) = '',@nombre char (255) = '',@idcliente NUMERIC(10) = 0,@razonbaja CHAR(200) = '',@modificar bit = false,@propiedades bit = false,@nivel int = 0,@acceso1 bit = false,@acceso2 bit = false,@acceso3 bit = false,@acceso4 bit = false,@acceso5 bit = false,@acceso6 bit = false,@acceso7 bit = false,@acceso8 bit = false,@acceso9 bit = false,@acceso10 bit = false,@acceso11 bit = false,@acceso12 bit = false,@acceso13 bit = false,@acceso14 bit = false,@acceso15 bit = false) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE usuarios SET login=@login,password=@password,fecha_alta=@fecha_alta,fecha_baja=@fecha_baja,fecha_entrada=@fecha_entrada,fecha_salida=@fecha_salida,idgrupo=@idgrupo,activo=@activo,idioma=@idioma,ult_empresa=@ult_empresa,ult_ejercicio=@ult_ejercicio,supervisor=@supervisor,crear=@crear,borrar=@borrar,imprimir=@imprimir,foto=@foto,nombre=@nombre,idcliente=@idcliente,razonbaja=@razonbaja,modificar=@modificar,propiedades=@propiedades,nivel=@nivel,acceso1=@acceso1,acceso2=@acceso2,acceso3=@acceso3,acceso4=@acceso4,acceso5=@acceso5,acceso6=@acceso6,acceso7=@acceso7,acceso8=@acceso8,acceso9=@acceso9,acceso10=@acceso10,acceso11=@acceso11,acceso12=@acceso12,acceso13=@acceso13,acceso14=@acceso14,acceso15=@acceso15 WHERE idusuario =@registro RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Turns the given name into an object id and builds a quoted schema.name from it. If
            ' the name matches no object, OBJECT_ID gives NULL, the joined string is NULL, and
            ' COALESCE falls back to quoting the raw text, so 'dbo.x' becomes '[dbo.x]'.
            objCommand = New SqlCommand("CREATE PROCEDURE ges_BorraProcedimiento(@nombreprocedimiento varchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @SQL VARCHAR(8000) DECLARE @idobjeto INT DECLARE @nombrecitado NVARCHAR(600) SET @idobjeto = OBJECT_ID(@nombreprocedimiento) SET @nombrecitado = COALESCE(QUOTENAME(OBJECT_SCHEMA_NAME(@idobjeto)) + '.' + QUOTENAME(OBJECT_NAME(@idobjeto)), QUOTENAME(@nombreprocedimiento)) SELECT @SQL = 'USE ' + DB_NAME() + CHAR(10) SET @SQL = @SQL + 'DROP PROCEDURE ' + @nombrecitado EXEC('DROP PROCEDURE ' + @nombrecitado )", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Inserts a company with a fixed fecha_baja literal and empty directorio and
            ' razonbaja. It hands back the new identity as the procedure's return code, so the
            ' caller must read the return value parameter, not a result set.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_CreaEmpresa(@nombrefiscal char(100) = '',@nombrecomercial char (100) = '',@ejercicio int = 0,@direccion char(50) = '',@poblacion char (50) = '',@codpostal char (5) = '',@provincia char (50) = '',@telefono char (15) = '',@fax char (15) = '',@nif char (15) = '',@fecha_alta datetime = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO empresas (nombrefiscal,nombrecomercial,ejercicio,direccion,poblacion,codpostal,provincia,telefono,fax,nif,fecha_alta,fecha_baja,directorio,razonbaja) VALUES (@nombrefiscal,@nombrecomercial,@ejercicio,@direccion,@poblacion,@codpostal,@provincia,@telefono,@fax,@nif,@fecha_alta,'19000101 00:00:00','','')  RETURN SCOPE_IDENTITY()", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' RETURN gives the count of rows in information_schema.schemata whose catalog_name
            ' equals the given name, zero when none match. The matching rows are also returned as
            ' a result set.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_ExisteBD(@nombreBD varchar(200) = '') WITH ENCRYPTION AS SET NOCOUNT ON SELECT * FROM information_schema.schemata WHERE catalog_name = @nombreBD RETURN @@ROWCOUNT ", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Counts the routines with that name in the current database. Zero means no procedure
            ' or function has that name; any positive value means one does.
            objCommand = New SqlCommand("Create PROCEDURE ges_ExisteProcedimiento(@nombreprocedimiento varchar(200)= '') WITH ENCRYPTION AS SET NOCOUNT ON SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = @nombreprocedimiento RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' IDENT_CURRENT gives the last identity value generated for the named table in any
            ' session. It is held in a numeric and passed back through RETURN, which carries an
            ' integer, so the caller reads it from the return value.
            objCommand = New SqlCommand("Create PROCEDURE ges_UltimoId(@Tabla nvarchar(50)='') WITH ENCRYPTION	AS SET NOCOUNT ON DECLARE @Ultimonumero numeric SET @Ultimonumero = (select IDENT_CURRENT(@Tabla)) RETURN @Ultimonumero", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Always inserts the option as visible, with an empty url. Calling it for a user,
            ' application and option that already exist fails on PK_accesos; it does not update
            ' the row.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_GrabaOpcionMenu(@idUsuario int = 0,@idAplicacion int = 0,@Opcion char(200) = '') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO accesos (idusuario,aplicacion,opcion,visible,url) VALUES ( @idUsuario,@idAplicacion,@Opcion,1,'') Return ", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' @Visible is set to NULL first so a missing row can be told apart from a stored
            ' false. When no row matches, it inserts one with visible 0, so the next call for the
            ' same triple finds that row and returns 0 instead of NULL.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeAccesoMenu(@idUsuario int = 0,@idAplicacion int = 0,@Opcion char(200) = '',@Visible bit = false OUTPUT)  WITH ENCRYPTION AS SET NOCOUNT ON SET @Visible = NULL SELECT @Visible = visible FROM accesos WHERE idUsuario=@idUsuario and aplicacion=@idAplicacion and opcion=@opcion IF @@ROWCOUNT = 0 BEGIN INSERT INTO accesos (idusuario,aplicacion,opcion,visible,url) VALUES (@idUsuario,@idAplicacion,@Opcion,0,'') End RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Each IF maps one @idacceso value to its column; for example, 3 reads acceso3. A
            ' value outside 1 to 15 matches no branch and leaves @Visible as passed in. An unknown
            ' user gives NULL from the subquery.
            objCommand = New SqlCommand("CREATE PROCEDURE ges_LeeAccesos(@idUsuario int = 0,@idacceso int = 0,@Visible bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON if @idacceso = 1 SET @Visible =  (select acceso1 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 2 SET @Visible =  (select acceso2 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 3 SET @Visible =  (select acceso3 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 4 SET @Visible =  (select acceso4 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 5 SET @Visible =  (select acceso5 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 6 SET @Visible =  (select acceso6 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 7 SET @Visible =  (select acceso7 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 8 SET @Visible =  (select acceso8 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 9 SET @Visible =  (select acceso9 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 10 SET @Visible =  (select acceso10 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 11 SET @Visible =  (select acceso11 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 12 SET @Visible =  (select acceso12 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 13 SET @Visible =  (select acceso13 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 14 SET @Visible =  (select acceso14 FROM usuarios WHERE idUsuario=@idUsuario) if @idacceso = 15 SET @Visible =  (select acceso15 FROM usuarios WHERE idUsuario=@idUsuario) RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Returns the visible flag as a one-column result set, which is empty when the triple
            ' has no row, and the row count as the return value.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeAccesoTrabajador(@idUsuario int = 0,@idAplicacion int = 0,@Opcion char(200) = '') WITH ENCRYPTION AS SET NOCOUNT ON select visible FROM accesos WHERE idUsuario=@idUsuario and aplicacion=@idAplicacion and opcion=@opcion RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' COUNT(*) always yields a value, so @Avisos is 0, not NULL, for a user with no
            ' notices.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeAvisosUsuario(@Usuario int = 0,@Avisos int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Avisos =	(SELECT COUNT(*) FROM aviso WHERE usuario=@Usuario)	", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' The scalar subquery sets @NombreF to NULL when no company has that id. Because
            ' idempresa is the key, at most one row can match.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeNombreEmpresa(@Empre int = 0,@NombreF nvarchar(200) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @NombreF =	(SELECT nombrefiscal FROM empresas WHERE idempresa=@Empre)", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Same pattern as the company-name lookup: the output is NULL when no user has that
            ' id.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeNombreUsuario(@Codigo int = 0,@Nombre varchar(255) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Nombre =(SELECT nombre FROM usuarios WHERE idusuario=@Codigo)", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Returns every column of the matching access row as a result set, and its count as
            ' the return value. The count is 0 or 1, given the key on accesos.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeOpcionMenu(@idUsuario int = 0,@idAplicacion int = 0,@Opcion char(200)= '') WITH ENCRYPTION AS SET NOCOUNT ON select * FROM accesos WHERE accesos.idUsuario=@idUsuario and accesos.aplicacion=@idAplicacion and accesos.opcion=@opcion RETURN  @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' This uses SELECT assignment, not SET with a subquery, so when no company matches,
            ' both outputs keep the values the caller passed in instead of becoming NULL.
            ' directorio is char(255), so the path comes back padded with trailing spaces to 255
            ' characters.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeePathEmpresa(@Empre int = 0,@Path char(255) = ''OUTPUT,@NombreF nvarchar(200) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @Path = directorio,@NombreF = nombrefiscal FROM empresas WHERE idempresa=@Empre Return ", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Returns the user's supervisor bit in @Bloqueo, or NULL when the id does not exist.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeSupervisorUsuario(@Codigo int = 0,@Bloqueo bit = False OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Bloqueo =(SELECT supervisor FROM usuarios WHERE idusuario=@Codigo)", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Matches login and password together and copies the user's last company, exercise, id
            ' and permission flags into the outputs in one SELECT. With no match, every output
            ' keeps the value the caller passed in, such as 0 for @idUsuario if that was sent.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeUltUsuario(@login nvarchar(200) = '',@password nvarchar(200) = '',@Empresa int = 0 OUTPUT ,@Ejercicio int = 0 OUTPUT,@idUsuario int = 0 OUTPUT,@Nuevo bit = False OUTPUT,@Borra bit = False OUTPUT,@Imprime bit = False OUTPUT,@Supervisor bit = False OUTPUT,@Propiedades bit = False OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Propiedades = propiedades,@Supervisor = supervisor,@Imprime = imprimir,@Borra = borrar,@Nuevo = crear,@Empresa = ult_empresa,@Ejercicio = ult_ejercicio,@idUsuario = idusuario FROM usuarios WHERE login=@login and password=@password ", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador


            Contador = Contador + 1

            ' The subquery sets @Idusuario to NULL when login and password match no row. It raises
            ' an error if more than one row matches, since login is not a key.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeUsuario(@login nvarchar(200) = '',@password nvarchar(200) = '',@Idusuario int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @idusuario = (select idusuario FROM usuarios WHERE login=@login and password=@password)", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Uses SELECT assignment, so when the id is missing, @FechaBaja keeps the value passed
            ' in.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_LeeUsuarioFechaBaja(@Codigo int = 0,@FechaBaja as datetime = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SELECT @FechaBaja = fecha_baja FROM usuarios WHERE idusuario=@Codigo", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Builds both file paths from the destination folder and the database name. For
            ' example, folder D:\datos and name emp1 give D:\datos\emp1.MDF and D:\datos\emp1.LDF.
            ' It then attaches them under that name with master..sp_attach_db, so both files must
            ' already exist at those paths.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_NuevaEmpresa(@NombreBD nvarchar(250),@PathOrigenBD nvarchar(250),@PathDestinoDB nvarchar(250)) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @param1 nvarchar (255) DECLARE @param2 nvarchar (255) SET @param1= @PathDestinoDB + '\' + @NombreBD + '.MDF' SET @param2= @PathDestinoDB + '\' + @NombreBD + '.LDF' EXEC master..sp_attach_db @dbname = @NombreBD,  @filename1 =@param1,  @filename2 = @param2 Return", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Inserts one access row with every column supplied by the caller. It returns 1, or
            ' fails on a duplicate user, application and option.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_NuevoAcceso(@idusuario int = 0,@aplicacion int = 0,@opcion char(200) = '',@visible bit = false,@url char(255) = '') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO accesos (idusuario,aplicacion,opcion,visible,url) VALUES (@idusuario,@aplicacion,@opcion,@visible,@url) RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Inserts one notice with every column given. A repeated combination of ejercicio,
            ' centro, serie, numero and usuario fails on PK_aviso.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_NuevoAviso(@ejercicio int=0,@centro int=0,@serie char(4)='',@numero numeric(9,0)=0,@usuariocrea int=0,@usuario int=0,@clipro int=0,@idclipro numeric(10,0)=0,@asunto char(400)='',@fecha datetime='',@idprioridad int =0,@idestado int = 0,@aplicacion int = 0,@documento nvarchar(255) = '',@recordarhasta datetime ='') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO aviso (ejercicio,centro,serie,numero,usuariocrea,usuario,clipro,idclipro,asunto,fecha,idprioridad,idestado,aplicacion,documento,recordarhasta) VALUES (@ejercicio,@centro,@serie,@numero,@usuariocrea,@usuario,@clipro,@idclipro,@asunto,@fecha,@idprioridad,@idestado,@aplicacion,@documento,@recordarhasta) RETURN @@ROWCOUNT", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Returns the new idgrupo through RETURN using SCOPE_IDENTITY, which only sees
            ' identity values generated in this procedure's own scope.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_NuevoGrupo(@Descripcion char(40) = '',@observaciones char(200) = '',@crear bit = false,@modificar bit = false,@borrar bit = false,@propiedades bit = false)  WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO grupos (descripcion,observaciones,crear,modificar,borrar,propiedades) VALUES (@Descripcion,@observaciones,@crear,@modificar,@borrar,@propiedades) RETURN SCOPE_IDENTITY()", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Inserts the full user row and returns the new idusuario as the return value, the
            ' same way ges_NuevoGrupo does.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_NuevoUsuario(@login nvarchar (200) = '',@password nvarchar (200) = '',@fecha_alta DATETIME='',@fecha_baja DATETIME='',@fecha_entrada DATETIME='',@fecha_salida DATETIME='',@idgrupo int = 0,@activo bit = False,@idioma int = 0,@ult_empresa int = 0,@ult_ejercicio int = 0,@supervisor bit = False,@crear bit = false,@borrar bit = false,@imprimir bit = false,@foto char(255) = '',@nombre char (255) = '',@idcliente NUMERIC(10) = 0,@razonbaja CHAR(200) = '',@modificar bit = false,@propiedades bit = false,@nivel int = 0,@acceso1 bit = false,@acceso2 bit = false,@acceso3 bit = false,@acceso4 bit = false,@acceso5 bit = false,@acceso6 bit = false,@acceso7 bit = false,@acceso8 bit = false,@acceso9 bit = false,@acceso10 bit = false,@acceso11 bit = false,@acceso12 bit = false,@acceso13 bit = false,@acceso14 bit = false,@acceso15 bit = false) WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO usuarios (login,password,fecha_alta,fecha_baja,fecha_entrada,fecha_salida,idgrupo,activo,idioma,ult_empresa,ult_ejercicio,supervisor,crear,borrar,imprimir,foto,nombre,idcliente,razonbaja,modificar,propiedades,nivel,acceso1,acceso2,acceso3,acceso4,acceso5,acceso6,acceso7,acceso8,acceso9,acceso10,acceso11,acceso12,acceso13,acceso14,acceso15)	 VALUES (@login,@password,@fecha_alta,@fecha_baja,@fecha_entrada,@fecha_salida,@idgrupo,@activo,@idioma,@ult_empresa,@ult_ejercicio,@supervisor,@crear,@borrar,@imprimir,@foto,@nombre,@idcliente,@razonbaja,@modificar,@propiedades,@nivel,@acceso1,@acceso2,@acceso3,@acceso4,@acceso5,@acceso6,@acceso7,@acceso8,@acceso9,@acceso10,@acceso11,@acceso12,@acceso13,@acceso14,@acceso15) RETURN SCOPE_IDENTITY()", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Reads numero for the given ejercicio, centro and serie using SELECT assignment. With
            ' no match, @Numero keeps its incoming value, 0 by default.
            objCommand = New SqlCommand("CREATE PROCEDURE  ges_UltimoAviso(@Ejercicio int = 0,@Centro int = 0,@Serie char(4) = '',@Numero numeric(9,0) = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Numero =numero from aviso where ejercicio=@ejercicio and centro=@centro and serie=@serie", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador

            Contador = Contador + 1

            ' Returns the table's object id when an index with that name exists on that table.
            ' RETURN cannot carry NULL, so a missing table or index comes back as 0.
            objCommand = New SqlCommand("CREATE PROCEDURE INDEX_OBJECT_ID (@tableName VARCHAR(128),@indexName VARCHAR(128)) WITH ENCRYPTION AS SET NOCOUNT ON BEGIN DECLARE @objectId INT SELECT @objectId = i.object_id FROM sys.indexes i WHERE i.object_id = OBJECT_ID(@tableName) AND i.name = @indexName RETURN @objectId END", Conn)
            objCommand.ExecuteNonQuery()
            objCommand = Nothing
            Form1.ProgressBar1.Value = Contador


            ' Runs only after all 35 objects exist. It receives the connection string, not Conn.
            ' Any exception it raises is caught by the same handler, which skips the log write
            ' below.
            CreaRegistros(Servidor, 1)
            CreaRegistros(Servidor, 2)


            ' Closes the connection here, on the normal path, before the file write; the Finally
            ' check then finds it closed and does nothing.
            If Conn.State = ConnectionState.Open Then Conn.Close()
            ' The relative path resolves against the process's current directory. True means
            ' append, so each run that gets this far adds one line with the final count, 35 when
            ' every step ran.
            Dim sw As New StreamWriter("zalrera.txt", True)

            sw.WriteLine(Contador)
            sw.Close()
        Catch ex As Exception
            ' Any failure from a CREATE, CreaRegistros or the file write is reported only by its
            ' message. Nothing is rolled back, so objects created earlier stay in the database.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            ' The check is needed because Conn is still Nothing if the constructor threw, and it
            ' is already closed on the normal path.
            If Conn IsNot Nothing AndAlso Conn.State = ConnectionState.Open Then Conn.Close()
        End Try
        ' Sits outside the Try, so the bar is hidden whether the run finished or stopped at an
        ' error.
        Form1.ProgressBar1.Visible = False
    End Sub

End Class
