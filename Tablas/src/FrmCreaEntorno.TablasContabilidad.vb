' Builds the accounting schema of an empty SQL Server database from one method of the
' FrmCreaEntorno form, working from a connection string. The method opens a single SqlConnection
' and sends each CREATE TABLE, CREATE INDEX and CREATE PROCEDURE as a separate SqlCommand, so
' every procedure body is its own batch, as SQL Server requires for CREATE PROCEDURE. Tables are
' created before the procedures that read and write them, so the column names inside each
' procedure are checked against existing tables when the procedure is created. Between steps it
' moves ProgressBar1 of the Form1 default instance. It passes the connection string and a number
' to CreaRegistros twice along the way, right after plancontable and ratios exist, and three times
' at the end, once every object is in place.
Imports System.Data.SqlClient
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the schema of a new, empty database in a fixed order: tables and their indexes first,
    ''' then the stored procedures, then the CreaRegistros calls. Everything runs on one connection
    ''' with one command per statement and no transaction. Statements that succeeded therefore stay
    ''' in place when a later one fails. Any exception ends the method through the Catch, which
    ''' shows its message. A second run on the same database stops at the first CREATE TABLE,
    ''' because that table already exists, and nothing after it runs.
    ''' </summary>
    Public Sub CreaTablasContabilidad(ByVal Servidor As String)
        ' ProgressBar1 is reached through Visual Basic's default instance of Form1, so the bar
        ' shown is on that form, not on FrmCreaEntorno. It is made visible before the connection
        ' is opened, so even a failed Open shows the bar briefly before the line after End Try
        ' hides it again. Setting Value to 0 here is valid whatever Maximum the bar had before,
        ' because 0 is the bar's default Minimum.
        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0
        ' Pos counts the tables and procedures created so far and is the value given to the bar
        ' after each one succeeds. Index creation and the CreaRegistros calls never advance it, so
        ' the bar does not move while they run.
        Dim Pos As Integer = 0
        ' Declared outside the Try and set to Nothing so that the Finally can test it even when
        ' the SqlConnection constructor itself throws, for example on a malformed connection
        ' string. In that case the IsNot Nothing test skips the Close.
        Dim SqlConexion As SqlConnection = Nothing
        Try
            Dim SqlCom As SqlCommand
            ' Servidor is a complete ADO.NET connection string, not just a server name. Every
            ' object below is created in whatever database this connection opens on, because no
            ' statement here issues USE or qualifies names with a database. The connection string
            ' must therefore point at the new, empty database. It is also passed unchanged to
            ' CreaRegistros.
            SqlConexion = New SqlConnection(Servidor)
            ' A SqlConnection that was just constructed is always Closed, so Open always runs
            ' here. If the server cannot be reached or the login is refused, Open throws, and the
            ' Catch reports it before any table exists. Nothing then has to be cleaned up.
            If SqlConexion.State = ConnectionState.Closed Then
                SqlConexion.Open()
            End If
            ' Maximum must stay at least as large as the number of Pos steps. There are 101 steps
            ' now (19 tables and 82 procedures), so the bar stops one short of full. If added
            ' steps push Pos past 102, setting Value throws ArgumentOutOfRangeException. The Catch
            ' shows it, and every later step is skipped.
            Form1.ProgressBar1.Maximum = 102
            Pos = 0
            '------------------------------------------------------------------------------------------------------
            Pos += 1
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[administradores]([idadministrador] [int] NOT NULL,[nombre] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[cif] [char](15) COLLATE Modern_Spanish_CI_AS NOT NULL,[fechapoder] [datetime] NOT NULL,[notaria] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[domicilio] [char](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[provincia] [char](25) COLLATE Modern_Spanish_CI_AS NOT NULL,[poblacion] [char](25) COLLATE Modern_Spanish_CI_AS NOT NULL,[codpostal] [char](5) COLLATE Modern_Spanish_CI_AS NOT NULL,[telefono] [char](15) COLLATE Modern_Spanish_CI_AS NOT NULL,[nominaleuros] [money] NOT NULL,[participacion] [numeric](18, 0) NOT NULL)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' The bar moves only after ExecuteNonQuery has returned. When a statement throws, the
            ' bar is left showing the count of steps that finished before it.
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------
            Pos += 1
            ' For amortizacion, idcodigo is IDENTITY(1,1), so inserts leave it out and receive 1,
            ' 2, 3 and so on. conta_NuevoAmortizacion relies on this and hands the new value back
            ' through SCOPE_IDENTITY(). These columns carry no COLLATE clause, so they take the
            ' database's default collation, unlike the Modern_Spanish_CI_AS columns of most other
            ' tables. Comparing the two kinds of column can need an explicit COLLATE if the
            ' defaults differ. The procedures spell the column años with ñ, while their parameter
            ' is @anos.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[amortizacion]([idcodigo] [int] IDENTITY(1,1) NOT NULL,[descripcion] [nchar](250) NOT NULL,[cuenta] [nchar](13) NOT NULL,[fechacompra] [datetime] NOT NULL,[valorcompra] [money] NOT NULL,[idproveedor] [numeric](10, 0) NOT NULL,[documento] [nchar](50) NOT NULL,[ubicacion] [nchar](250) NOT NULL,[usado] [bit] NOT NULL,[ctadotacion] [nchar](13) NOT NULL,[ctaacumulado] [nchar](13) NOT NULL,[idgrupo] [int] NOT NULL,[idtipo] [int] NOT NULL,[años] [int] NOT NULL,[coeficiente] [float] NOT NULL,[porcentajelineal] [float] NOT NULL,[fechabaja] [datetime] NOT NULL,[causabaja] [nchar](250) NOT NULL,[fecultimaamor] [datetime] NOT NULL,[tipoamortizacion] [int] NOT NULL,[porcetajeamoranual] [float] NOT NULL,[amorejerant] [money] NOT NULL,[amorejer] [money] NOT NULL,[concepto] [nchar](250) NOT NULL,[cuota] [money] NOT NULL,CONSTRAINT [PK_amortizacion] PRIMARY KEY CLUSTERED ([idcodigo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' In asientos, a row is identified by ejercicio, fecapunte and apunte together. The
            ' same apunte number can therefore appear again on another date or in another
            ' ejercicio without breaking the key. debe and haber are separate NOT NULL money
            ' columns. The balance procedures below add them up separately, or as debe minus haber
            ' in conta_LeeSaldoSCuenta.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[asientos]([ejercicio] [int] NOT NULL,[fecapunte] [datetime] NOT NULL,[apunte] [numeric](18, 0) NOT NULL,[asiento] [numeric](18, 0) NOT NULL,[fecvto] [datetime] NOT NULL,[documento] [char](15) COLLATE Modern_Spanish_CI_AS NOT NULL,[punteo] [bit] NOT NULL,[concepto] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[observaciones] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[idcuenta] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[tipo] [int] NOT NULL,[fecvalor] [datetime] NOT NULL,[idcc] [int] NOT NULL,[serie] [char](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[nfactura] [numeric](9, 0) NOT NULL,[moneda] [int] NOT NULL,[idproyecto] [int] NOT NULL,[iddepartamento] [int] NOT NULL,[debe] [money] NOT NULL,[haber] [money] NOT NULL,[idusuario] [int] NOT NULL,[exporta] [bit] NOT NULL,[idcentro] [int] NOT NULL,CONSTRAINT [PK_asientos] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[fecapunte] ASC,[apunte] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' The bar counts asientos as done before its three indexes are built. If one of the
            ' indexes then fails, the table stays in place without the indexes that follow it, and
            ' the Catch ends the run.
            Form1.ProgressBar1.Value = Pos
            SqlCom = Nothing
            ' An index on ejercicio alone can serve the procedures that filter asientos only by
            ' year, such as conta_LeeSaldoDebeEjercicio, conta_LeeSaldoHaberEjercicio,
            ' conta_TotalApuntes and conta_UltAsiento.
            SqlCom = New SqlCommand("CREATE INDEX [IX_asientos_Ejercicio] ON [dbo].[asientos] ([ejercicio])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' Leading with fecapunte lets this index serve lookups and ranges on the date that do
            ' not fix ejercicio. Examples are conta_LeeSaldoDebeDia, conta_LeeSaldoHaberDia and
            ' the date-range deletes of conta_BorraAsiento.
            SqlCom = New SqlCommand("CREATE INDEX [IX_asientos_FecApun] ON [dbo].[asientos] ([fecapunte], [apunte])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' IX_asientos_EjerFecApun has the same key columns, in the same order, as the
            ' clustered PK_asientos. Every insert, update of these columns and delete on asientos
            ' maintains it along with the other two indexes.
            SqlCom = New SqlCommand("CREATE INDEX [IX_asientos_EjerFecApun] ON [dbo].[asientos] ([ejercicio], [fecapunte], [apunte])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conceptos holds only an IDENTITY key and descripcion. conta_NuevoConcepto inserts
            ' without a column list, which works only while descripcion is the single non-identity
            ' column, so adding a column here means changing that procedure too. descripcion is
            ' char(50) and is padded with spaces. A longer value passed through the procedure's
            ' nvarchar(250) parameter raises a truncation error under ANSI_WARNINGS, which
            ' SqlClient sessions have on by default.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[conceptos]([idconcepto] [int] IDENTITY(1,1) NOT NULL,[descripcion] [char](50) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_conceptos] PRIMARY KEY CLUSTERED ([idconcepto] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' contador holds one row per ejercicio, idcentro, serie and tipo, under a key named
            ' PK_series. numero is the highest document number recorded: conta_LeeNumeroDocumento
            ' hands back numero + 1, and conta_ActualizaNumeroDocumento only ever raises it.
            ' borra1 to borra6 are six slots for deleted numbers, and the Borrado procedures treat
            ' 0 as an empty slot. serie is char(10), but the lookup procedures declare @Serie as
            ' char(4), so only the first four characters reach them.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[contador]([idcentro] [int] NOT NULL,[ejercicio] [int] NOT NULL,[serie] [char](10) COLLATE Modern_Spanish_CI_AS NOT NULL,[numero] [numeric](9, 0) NOT NULL,[borra1] [numeric](9, 0) NOT NULL,[borra2] [numeric](9, 0) NOT NULL,[borra3] [numeric](9, 0) NOT NULL,[borra4] [numeric](9, 0) NOT NULL,[borra5] [numeric](9, 0) NOT NULL,[borra6] [numeric](9, 0) NOT NULL,[tipo] [int] NOT NULL,[descripcion] [nvarchar](150) COLLATE Modern_Spanish_CI_AS NOT NULL,[oficial] [bit] NOT NULL,[contabiliza] [bit] NOT NULL,CONSTRAINT [PK_series] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[idcentro] ASC,[serie] ASC,[tipo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' cuentas holds one row per idcuenta, ejercicio and tipo. de1 to de12 and ha1 to ha12
            ' are per-month columns for months 1 to 12. conta_LeeSaldoCuentaContable adds these to
            ' deapertura and haapertura when tipo is 0, and reads the b-suffixed set with
            ' deapertur2 and haapertur2 for any other tipo. Every column is NOT NULL without a
            ' DEFAULT, so a direct INSERT must supply all of them. conta_NuevoCuenta does this,
            ' with 0 as its defaults.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[cuentas]([idcuenta] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[descripcion] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[ejercicio] [int] NOT NULL,[de1] [money] NOT NULL,[de2] [money] NOT NULL,[de3] [money] NOT NULL,[de4] [money] NOT NULL,[de5] [money] NOT NULL,[de6] [money] NOT NULL,[de7] [money] NOT NULL,[de8] [money] NOT NULL,[de9] [money] NOT NULL,[de10] [money] NOT NULL,[de11] [money] NOT NULL,[de12] [money] NOT NULL,[ha1] [money] NOT NULL,[ha2] [money] NOT NULL,[ha3] [money] NOT NULL,[ha4] [money] NOT NULL,[ha5] [money] NOT NULL,[ha6] [money] NOT NULL,[ha7] [money] NOT NULL,[ha8] [money] NOT NULL,[ha9] [money] NOT NULL,[ha10] [money] NOT NULL,[ha11] [money] NOT NULL,[ha12] [money] NOT NULL,[de1b] [money] NOT NULL,[de2b] [money] NOT NULL,[de3b] [money] NOT NULL,[de4b] [money] NOT NULL,[de5b] [money] NOT NULL,[de6b] [money] NOT NULL,[de7b] [money] NOT NULL,[de8b] [money] NOT NULL,[de9b] [money] NOT NULL,[de10b] [money] NOT NULL,[de11b] [money] NOT NULL,[de12b] [money] NOT NULL,[ha1b] [money] NOT NULL,[ha2b] [money] NOT NULL,[ha3b] [money] NOT NULL,[ha4b] [money] NOT NULL,[ha5b] [money] NOT NULL,[ha6b] [money] NOT NULL,[ha7b] [money] NOT NULL,[ha8b] [money] NOT NULL,[ha9b] [money] NOT NULL,[ha10b] [money] NOT NULL,[ha11b] [money] NOT NULL,[ha12b] [money] NOT NULL,[deapertura] [money] NOT NULL,[haapertura] [money] NOT NULL,[deapertur2] [money] NOT NULL,[haapertur2] [money] NOT NULL,[deregula] [money] NOT NULL,[haregula] [money] NOT NULL,[deregulab] [money] NOT NULL,[haregulab] [money] NOT NULL,[decierre] [money] NOT NULL,[hacierre] [money] NOT NULL,[decierreb] [money] NOT NULL,[hacierreb] [money] NOT NULL,[observaciones] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[tipo] [int] NOT NULL,CONSTRAINT [PK_cuentas] PRIMARY KEY CLUSTERED ([idcuenta] ASC,[ejercicio] ASC,[tipo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            SqlCom = Nothing
            ' IX_cuentas_Cuenta on ejercicio and idcuenta supports lookups that fix those two
            ' columns without tipo. IX_cuentas_Descripcion supports searching and ordering
            ' accounts by descripcion.
            SqlCom = New SqlCommand("CREATE INDEX [IX_cuentas_Cuenta] ON [dbo].[cuentas] ([ejercicio], [idcuenta])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            SqlCom = New SqlCommand("CREATE INDEX [IX_cuentas_Descripcion] ON [dbo].[cuentas] ([descripcion])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' IX_cuentas_EjerCuenTip covers the same three columns as PK_cuentas but in the order
            ' ejercicio, idcuenta, tipo, while the clustered key starts with idcuenta.
            SqlCom = New SqlCommand("CREATE INDEX [IX_cuentas_EjerCuenTip] ON [dbo].[cuentas] ([ejercicio], [idcuenta], [tipo])", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            '----------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' iddepartamento is not an IDENTITY, so the caller chooses each key.
            ' asientos.iddepartamento and asientos.idproyecto refer to these tables by value only.
            ' No FOREIGN KEY is declared anywhere in this method, so the database does not enforce
            ' those references.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[departamentos]([iddepartamento] [int] NOT NULL,[descripcion] [char](50) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_departamentos] PRIMARY KEY CLUSTERED ([iddepartamento] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-----------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' The key of divisas, codigo, is supplied by the caller. difnegativas, difpositivas
            ' and difmoneda are char(13), the same width as idcuenta in cuentas and asientos, so
            ' each can hold a full account code.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[divisas]([codigo] [int] NOT NULL,[descripcion] [char](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[decimales] [int] NOT NULL,[simbolo] [varchar](255) COLLATE Modern_Spanish_CI_AS NOT NULL,[posicion] [int] NOT NULL,[cambio] [money] NOT NULL,[difnegativas] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[difpositivas] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[difmoneda] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_divisas] PRIMARY KEY CLUSTERED ([codigo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' existencias is keyed by ejercicio, codigo and tipodiario. Its period columns carry
            ' an a or b suffix. One column is spelled hab9b, and conta_ActualizaExistencias and
            ' conta_NuevoExistencia use the same spelling in their column lists and parameters.
            ' Renaming it means changing all three statements together, or the procedures fail
            ' when they run.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[existencias]([ejercicio] [int] NOT NULL,[codigo] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[descripcion] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[inicio] [money] NOT NULL,[de1a] [money] NOT NULL,[de2a] [money] NOT NULL,[de3a] [money] NOT NULL,[de4a] [money] NOT NULL,[de5a] [money] NOT NULL,[de6a] [money] NOT NULL,[de7a] [money] NOT NULL,[de8a] [money] NOT NULL,[de9a] [money] NOT NULL,[de10a] [money] NOT NULL,[de11a] [money] NOT NULL,[de12a] [money] NOT NULL,[ha1a] [money] NOT NULL,[ha2a] [money] NOT NULL,[ha3a] [money] NOT NULL,[ha4a] [money] NOT NULL,[ha5a] [money] NOT NULL,[ha6a] [money] NOT NULL,[ha7a] [money] NOT NULL,[ha8a] [money] NOT NULL,[ha9a] [money] NOT NULL,[ha10a] [money] NOT NULL,[ha11a] [money] NOT NULL,[ha12a] [money] NOT NULL,[debecierrea] [money] NOT NULL,[habercierrea] [money] NOT NULL,[haberapertura] [money] NOT NULL,[debeapertura] [money] NOT NULL,[de1b] [money] NOT NULL,[de2b] [money] NOT NULL,[de3b] [money] NOT NULL,[de4b] [money] NOT NULL,[de5b] [money] NOT NULL,[de6b] [money] NOT NULL,[de7b] [money] NOT NULL,[de8b] [money] NOT NULL,[de9b] [money] NOT NULL,[de10b] [money] NOT NULL,[de11b] [money] NOT NULL,[de12b] [money] NOT NULL,[ha1b] [money] NOT NULL,[ha2b] [money] NOT NULL,[ha3b] [money] NOT NULL,[ha4b] [money] NOT NULL,[ha5b] [money] NOT NULL,[ha6b] [money] NOT NULL,[ha7b] [money] NOT NULL,[ha8b] [money] NOT NULL,[hab9b] [money] NOT NULL,[ha10b] [money] NOT NULL,[ha11b] [money] NOT NULL,[ha12b] [money] NOT NULL,[debecierreb] [money] NOT NULL,[habercierreb] [money] NOT NULL,[dereguala] [money] NOT NULL,[haregulaa] [money] NOT NULL,[deregulab] [money] NOT NULL,[haregulab] [money] NOT NULL,[tipodiario] [int] NOT NULL,[observaciones] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_existencias] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[codigo] ASC,[tipodiario] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' iae has no primary key and no unique index, so nothing stops the same codigo from
            ' being inserted twice. Lookups by codigo can then return more than one row.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[iae]([codigo] [char](5) COLLATE Modern_Spanish_CI_AS NOT NULL,[descripcion] [char](210) COLLATE Modern_Spanish_CI_AS NOT NULL)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' Unlike amortizacion, inventario's idcodigo is not an IDENTITY, so the caller must
            ' supply unique keys. None of the procedures created in this method read or write
            ' inventario.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[inventario]([idcodigo] [int] NOT NULL,[idproveedor] [numeric](18, 0) NOT NULL,[fcompra] [datetime] NOT NULL,[importecompra] [money] NOT NULL,[documentocompra] [char](15) COLLATE Modern_Spanish_CI_AS NOT NULL,[nuevousado] [bit] NOT NULL,[idsituacion] [int] NOT NULL,[vida] [numeric](6, 0) NOT NULL,[fbaja] [datetime] NOT NULL,[motivobaja] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[ctainmovilizado] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[ctaamortizacion] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[concepto] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[cuota] [money] NOT NULL,[valorresidual] [money] NOT NULL,[periodo] [numeric](3, 0) NOT NULL,[porcentaje] [float] NOT NULL,[finicio] [datetime] NOT NULL,[fultimo] [datetime] NOT NULL,[ffin] [datetime] NOT NULL,[importeamortizado] [money] NOT NULL,[observaciones] [varchar](100) COLLATE Modern_Spanish_CI_AS NOT NULL,[descripcion] [char](200) COLLATE Modern_Spanish_CI_AS NOT NULL,[idgrupo] [int] NOT NULL,CONSTRAINT [PK_inventario] PRIMARY KEY CLUSTERED ([idcodigo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' m130's key is ejercicio and periodo only, so idcentro is not part of it, and a
            ' second centre cannot store the same period of the same year. conta_NuevoM130 raises
            ' a key violation for a period that already exists. conta_ActualizaM130 finds the row
            ' by ejercicio and periodo.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[m130]([ejercicio] [int] NOT NULL,[idcentro] [int] NOT NULL,[periodo] [int] NOT NULL,[c1] [money] NOT NULL,[c2] [money] NOT NULL,[c3] [money] NOT NULL,[c4] [money] NOT NULL,[c5] [money] NOT NULL,[c6] [money] NOT NULL,[c7] [money] NOT NULL,[c8] [money] NOT NULL,[c9] [money] NOT NULL,[c10] [money] NOT NULL,[c11] [money] NOT NULL,[c12] [money] NOT NULL,[c13] [money] NOT NULL,[c14] [money] NOT NULL,[c15] [money] NOT NULL,[c16] [money] NOT NULL,[c17] [money] NOT NULL,[c18] [money] NOT NULL,[fecha] [datetime] NOT NULL,[idfpago] [int] NOT NULL,[idestado] [int] NOT NULL,[complementaria] [bit] NOT NULL,[anterior] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[resultado] [int] NOT NULL,CONSTRAINT [PK_m130] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[periodo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' m300 is also keyed by ejercicio and periodo. cp is nvarchar(50) here, but
            ' conta_ActualizaM300 and conta_NuevoM300 declare @cp as nvarchar(5). SQL Server
            ' silently cuts a longer argument to five characters when it binds the parameter, so
            ' no error reports the loss.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[m300]([ejercicio] [int] NOT NULL,[periodo] [int] NOT NULL,[nif] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[apellidos] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[nombre] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[calle] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[direccion] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[numerovia] [nvarchar](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[escalera] [nvarchar](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[piso] [nvarchar](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[puerta] [nvarchar](4) COLLATE Modern_Spanish_CI_AS NOT NULL,[telefono] [nvarchar](15) COLLATE Modern_Spanish_CI_AS NOT NULL,[cp] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[municipio] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[provincia] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[bi0] [money] NOT NULL,[tipo0] [float] NOT NULL,[cuota0] [money] NOT NULL,[bi1] [money] NOT NULL,[tipo1] [float] NOT NULL,[cuota1] [money] NOT NULL,[bi2] [money] NOT NULL,[tipo2] [float] NOT NULL,[cuota2] [money] NOT NULL,[bi3] [money] NOT NULL,[tipo3] [float] NOT NULL,[cuota3] [money] NOT NULL,[bi4] [money] NOT NULL,[tipo4] [float] NOT NULL,[cuota4] [money] NOT NULL,[bi5] [money] NOT NULL,[tipo5] [float] NOT NULL,[cuota5] [money] NOT NULL,[bi6] [money] NOT NULL,[tipo6] [float] NOT NULL,[cuota6] [money] NOT NULL,[casilla21] [money] NOT NULL,[casilla22] [money] NOT NULL,[casilla23] [money] NOT NULL,[casilla24] [money] NOT NULL,[casilla25] [money] NOT NULL,[casilla26] [money] NOT NULL,[casilla27] [money] NOT NULL,[casilla28] [money] NOT NULL,[casilla29] [money] NOT NULL,[casilla30] [money] NOT NULL,[casilla31] [money] NOT NULL,[casilla32] [money] NOT NULL,[casilla33] [money] NOT NULL,[casilla34] [money] NOT NULL,[casilla35] [money] NOT NULL,[casilla36] [money] NOT NULL,[casilla37] [money] NOT NULL,[casilla38] [money] NOT NULL,[casilla39] [money] NOT NULL,[casilla40] [money] NOT NULL,[casilla41] [money] NOT NULL,[casilla42] [money] NOT NULL,[casilla43] [money] NOT NULL,[casilla44] [money] NOT NULL,[casilla45] [money] NOT NULL,[casilla46] [money] NOT NULL,[casilla47] [money] NOT NULL,[casilla48] [money] NOT NULL,[casilla49] [money] NOT NULL,[casilla50] [money] NOT NULL,[estado] [int] NOT NULL,[codelectronico] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL,[importedevolucion] [money] NOT NULL,[cccdevolucion] [char](20) COLLATE Modern_Spanish_CI_AS NOT NULL,[fpago] [int] NOT NULL,[encuenta] [nvarchar](20) COLLATE Modern_Spanish_CI_AS NOT NULL,[importeingreso] [money] NOT NULL,[cccingreso] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,[fecha] [datetime] NOT NULL,[cuota18] [money] NOT NULL,[importecompensar] [money] NOT NULL,[delegacion] [nvarchar](5) COLLATE Modern_Spanish_CI_AS NOT NULL,[administra] [nvarchar](5) COLLATE Modern_Spanish_CI_AS NOT NULL,[codadmini] [char](5) COLLATE Modern_Spanish_CI_AS NOT NULL,[complementaria] [bit] NOT NULL,[bjustificante] [nvarchar](50) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_m300] PRIMARY KEY CLUSTERED ([ejercicio] ASC,[periodo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' planamortizacion has its own IDENTITY key, idcodigo, which
            ' conta_NuevoPlanAmortizacion returns. conta_ActualizaPlanAmortizacion and
            ' conta_BorraPlanAmortizacion take that value as @Codigo and match it against
            ' idcodigo, not against the codigo column.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[planamortizacion]([idcodigo] [int] IDENTITY(1,1) NOT NULL,[codigo] [int] NOT NULL,[fecha] [datetime] NOT NULL,[codficiente] [float] NOT NULL,[importe] [money] NOT NULL,[deterioro] [money] NOT NULL,[contabilizado] [bit] NOT NULL,[acumulado] [money] NOT NULL,CONSTRAINT [PK_planamortizacion] PRIMARY KEY CLUSTERED ([idcodigo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' plancontable has no key. conta_LeeNombreCuenta reads titulo from it by idcuenta
            ' alone. If idcuenta appears twice, the OUTPUT receives the titulo of whichever
            ' matching row the query reads last.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[plancontable]([idcuenta] [char](13) COLLATE Modern_Spanish_CI_AS NOT NULL,[titulo] [nvarchar](250) COLLATE Modern_Spanish_CI_AS NOT NULL)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' CreaRegistros receives the connection string, not the open SqlConexion. It runs
            ' here, right after plancontable exists and before the bar counts that table, and it
            ' runs again with the same number near the end of the method. Any exception it lets
            ' escape lands in the Catch below, and every later table and procedure is then
            ' skipped.
            CreaRegistros(Servidor, 44)
            Form1.ProgressBar1.Value = Pos
            '-----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' The key idproyecto is chosen by the caller, as with departamentos. descripcion is a
            ' space-padded char(50).
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[proyectos]([idproyecto] [int] NOT NULL,[descripcion] [char](50) COLLATE Modern_Spanish_CI_AS NOT NULL,CONSTRAINT [PK_proyectos] PRIMARY KEY CLUSTERED ([idproyecto] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' ratios has an IDENTITY key and no COLLATE clauses, so it uses the database default
            ' collation. cuentanumera and cuentadenomina allow 500 characters, twice the width of
            ' the other text columns. conta_NuevoRatio returns the new idcodigo.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[ratios]([idcodigo] [int] IDENTITY(1,1) NOT NULL,[descripcion] [nvarchar](250) NOT NULL,[desnumerador] [nvarchar](250) NOT NULL,[cuentanumera] [nvarchar](500) NOT NULL,[formulanumera] [nvarchar](250) NOT NULL,[desdenominador] [nvarchar](250) NOT NULL,[cuentadenomina] [nvarchar](500) NOT NULL,[formulademonina] [nvarchar](250) NOT NULL,CONSTRAINT [PK_ratios] PRIMARY KEY CLUSTERED ([idcodigo] ASC))", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            ' This second CreaRegistros call comes right after ratios is created and before the
            ' procedures. Like the call with 44, it is repeated at the end of the method.
            CreaRegistros(Servidor, 49)
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' The procedure names are not schema-qualified, so they are created in the default
            ' schema of the login on the connection. WITH ENCRYPTION keeps the text from being
            ' read back through sp_helptext or sys.sql_modules. SET NOCOUNT ON makes
            ' ExecuteNonQuery on these procedures return -1, so callers read the RETURN value
            ' instead. This procedure overwrites every column of the amortizacion row whose
            ' idcodigo matches and returns 0 or 1, because idcodigo is the key. A datetime
            ' parameter left at its '' default becomes the datetime base value, not NULL.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaAmortizacion(@idcodigo int = 0,@descripcion nchar(250) = '',@cuenta nchar(13) = '',@fechacompra datetime = '',@valorcompra money = 0,@idproveedor numeric(10,0) = 0,@documento nchar(50) = '',@ubicacion nchar(250) = '',@usado bit = false,@ctadotacion nchar(13) = '',@ctaacumulado nchar(13) = '',@idgrupo int = 0,@idtipo int = 0,@anos int = 0,@coeficiente float = 0,@porcentajelineal float = 0,@fechabaja datetime = '',@causabaja nchar(250) = '',@fecultimaamor datetime = '',@tipoamortizacion int = 0,@porcetajeamoranual float = 0,@amorejerant money = 0,@amorejer money = 0,@concepto nchar(250) = '',@cuota money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE amortizacion  SET descripcion=@descripcion,cuenta=@cuenta,fechacompra=@fechacompra,valorcompra=@valorcompra,idproveedor=@idproveedor,documento=@documento,ubicacion=@ubicacion,usado=@usado,ctadotacion=@ctadotacion,ctaacumulado=@ctaacumulado,idgrupo=@idgrupo,idtipo=@idtipo,años=@anos,coeficiente=@coeficiente,porcentajelineal=@porcentajelineal,fechabaja=@fechabaja,causabaja=@causabaja,fecultimaamor=@fecultimaamor,tipoamortizacion=@tipoamortizacion,porcetajeamoranual=@porcetajeamoranual,amorejerant=@amorejerant,amorejer=@amorejer,concepto=@concepto,cuota=@cuota WHERE idcodigo=@idcodigo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaApunte finds the row by its full key, ejercicio, fecapunte and
            ' apunte. It sets fecapunte to the same value it matched on, so this procedure cannot
            ' move an apunte to another date or number. It returns 1 when the row existed and 0
            ' otherwise.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaApunte (@ejercicio int = 0,@fecapunte datetime = '',@apunte numeric(18,0) = 0,@asiento numeric(18,0) = 0,@fecvto datetime = '',@documento char(15) = '',@punteo bit = false,@concepto nvarchar(250) = '',@observaciones nvarchar(250) = '',@idcuenta char(13) = '',@tipo int = 0,@fecvalor datetime = '',@idcc int = 0,@serie char(4) = '',@nfactura numeric(9,0) = 0,@moneda int = 0,@idproyecto int = 0,@iddepartamento int = 0,@debe money = 0,@haber money = 0,@idusuario int = 0,@exporta bit = false,@idcentro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE asientos  SET fecapunte=@fecapunte,asiento=@asiento,fecvto=@fecvto,documento=@documento,punteo=@punteo,concepto=@concepto,observaciones=@observaciones,idcuenta=@idcuenta,tipo=@tipo,fecvalor=@fecvalor,idcc=@idcc,serie=@serie,nfactura=@nfactura,moneda=@moneda,idproyecto=@idproyecto,iddepartamento=@iddepartamento,debe=@debe,haber=@haber,idusuario=@idusuario,exporta=@exporta,idcentro=@idcentro WHERE ejercicio = @Ejercicio AND fecapunte=@fecapunte AND apunte=@apunte RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaBorradoNumeroDocumento stores @Numero in the first empty borra slot
            ' of the matching contador row. Example: borra1 = 7, borra2 = 0 and @Numero = 12. 12
            ' matches no slot and borra1 is taken, so borra2 becomes 12 and the procedure returns
            ' 2. With @Numero = 7 it returns 0 and changes nothing. When all six slots are full,
            ' or no contador row matches, so that @B1 to @B6 stay NULL, it also returns 0 with no
            ' update.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaBorradoNumeroDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4)='',@Tipo int = 1,@Numero numeric OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Ultimonumero numeric DECLARE @B0 numeric DECLARE @B1 numeric DECLARE @B2 numeric DECLARE @B3 numeric DECLARE @B4 numeric DECLARE @B5 numeric DECLARE @B6 numeric SET @Ultimonumero  = 0 select @B0 = numero  ,@B1 = borra1,@B2 = borra2,@B3 = borra3,@B4 = borra4,@B5 = borra5,@B6 = borra6 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo if @B1 = @Numero OR @B2 = @Numero OR @B3 = @Numero OR @B4 = @Numero OR @B5 = @Numero OR @B6 = @Numero Return 0 if @B1 = 0 BEGIN UPDATE contador SET borra1 = @Numero WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 1 End Else if @B2 = 0 BEGIN UPDATE contador SET borra2 = @Numero WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 2 End Else if @B3 = 0 BEGIN UPDATE contador SET borra3 = @Numero  WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 3 End Else if @B4 = 0 BEGIN UPDATE contador SET borra4 = @Numero  WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 4 End Else if @B5 = 0 BEGIN  UPDATE contador SET borra5 = @Numero  WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 5 End Else if @B6 = 0 BEGIN UPDATE contador SET borra6 = @Numero  WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo Return 6 END", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaCuenta accepts a parameter for every column but writes only
            ' descripcion and observaciones, so the balance columns keep their stored values
            ' whatever is passed. The bare Return gives status 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaCuenta (@idcuenta char(13) = '',@descripcion nvarchar(250) = '',@ejercicio int = 0,@de1 money = 0,@de2 money = 0,@de3 money = 0,@de4 money = 0,@de5 money = 0,@de6 money = 0,@de7 money = 0,@de8 money = 0,@de9 money =0 ,@de10 money = 0,@de11 money = 0,@de12 money = 0,@ha1 money = 0,@ha2 money = 0,@ha3 money = 0,@ha4 money = 0,@ha5 money = 0,@ha6 money = 0,@ha7 money = 0,@ha8 money = 0,@ha9 money =0 ,@ha10 money = 0,@ha11 money = 0,@ha12 money = 0,@de1b money = 0,@de2b money = 0,@de3b money = 0,@de4b money = 0,@de5b money =0,@de6b money = 0,@de7b money = 0,@de8b money = 0,@de9b money = 0,@de10b money = 0,@de11b money = 0,@de12b money = 0,@ha1b money = 0,@ha2b money = 0,@ha3b money = 0,@ha4b money = 0,@ha5b money = 0,@ha6b money = 0,@ha7b money = 0,@ha8b money = 0,@ha9b money = 0,@ha10b money = 0,@ha11b money = 0,@ha12b money = 0,@deapertura money = 0,@haapertura money = 0,@deapertur2 money = 0,@haapertur2 money = 0,@deregula money = 0,@haregula money = 0,@deregulab money = 0,@haregulab money = 0,@decierre money = 0,@hacierre money = 0,@decierreb money = 0,@hacierreb money = 0,@observaciones nvarchar(250) = '',@tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cuentas  SET descripcion=@descripcion,observaciones=@observaciones	WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaCuentaApunte reassigns one apunte, found by its full key, to another
            ' idcuenta. It returns 1 or 0. The balance columns in cuentas are not adjusted by this
            ' procedure.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaCuentaApunte (@ejercicio int = 0,@fecapunte datetime = '',@apunte numeric(18,0) = 0,@idcuenta char(13) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE asientos  SET idcuenta=@idcuenta WHERE ejercicio = @Ejercicio AND fecapunte=@fecapunte AND apunte=@apunte RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaCuentaDiario moves every apunte of @cuenta and @tipo dated from
            ' @Dfecapunte to @Hfecapunte, both inclusive, to @idcuenta, and returns the number
            ' moved. If fecapunte values carry a time of day, an @Hfecapunte at midnight leaves
            ' out later rows of that last day.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaCuentaDiario (@Dfecapunte datetime = '',@Hfecapunte datetime = '',@cuenta char(13) = '',@idcuenta char(13) = '',@tipo int =0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE asientos  SET idcuenta=@idcuenta WHERE fecapunte>=@Dfecapunte AND fecapunte<=@Hfecapunte AND idcuenta=@cuenta AND tipo=@tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaExistencias overwrites every column of the existencias row matched by
            ' ejercicio, codigo and tipodiario. tipodiario is both set and matched, so it cannot
            ' change. The bare Return gives 0 whether or not a row existed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaExistencias (@ejercicio int = 0,@codigo char(13) = '',@descripcion nvarchar(250) = '',@inicio money = 0,@de1a money = 0,@de2a money = 0,@de3a money = 0,@de4a money = 0,@de5a money = 0,@de6a money = 0,@de7a money = 0,@de8a money = 0,@de9a money = 0,@de10a money = 0,@de11a money = 0,@de12a money = 0,@ha1a money = 0,@ha2a money = 0,@ha3a money = 0,@ha4a money = 0,@ha5a money = 0,@ha6a money = 0,@ha7a money = 0,@ha8a money = 0,@ha9a money = 0,@ha10a money = 0,@ha11a money = 0,@ha12a money = 0,@debecierrea money = 0,@habercierrea money = 0,@haberapertura money = 0,@debeapertura money = 0,@de1b money = 0,@de2b money = 0,@de3b money = 0,@de4b money = 0,@de5b money = 0,@de6b money = 0,@de7b money = 0,@de8b money = 0,@de9b money = 0,@de10b money = 0,@de11b money = 0,@de12b money = 0,@ha1b money = 0,@ha2b money = 0,@ha3b money = 0,@ha4b money = 0,@ha5b money = 0,@ha6b money = 0,@ha7b money = 0,@ha8b money = 0,@hab9b money = 0,@ha10b money = 0,@ha11b money = 0,@ha12b money = 0,@debecierreb money = 0,@habercierreb money = 0,@dereguala money = 0,@haregulaa money = 0,@deregulab money = 0,@haregulab money = 0,@tipodiario int = 0,@observaciones nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE existencias  SET descripcion=@descripcion,inicio=@inicio,de1a=@de1a,de2a=@de2a,de3a=@de3a,de4a=@de4a,de5a=@de5a,de6a=@de6a,de7a=@de7a,de8a=@de8a,de9a=@de9a,de10a=@de10a,de11a=@de11a,de12a=@de12a,ha1a=@ha1a,ha2a=@ha2a,ha3a=@ha3a,ha4a=@ha4a,ha5a=@ha5a,ha6a=@ha6a,ha7a=@ha7a,ha8a=@ha8a,ha9a=@ha9a,ha10a=@ha10a,ha11a=@ha11a,ha12a=@ha12a,debecierrea=@debecierrea,habercierrea=@habercierrea,haberapertura=@haberapertura,debeapertura=@debeapertura,de1b=@de1b,de2b=@de2b,de3b=@de3b,de4b=@de4b,de5b=@de5b,de6b=@de6b,de7b=@de7b,de8b=@de8b,de9b=@de9b,de10b=@de10b,de11b=@de11b,de12b=@de12b,ha1b=@ha1b,ha2b=@ha2b,ha3b=@ha3b,ha4b=@ha4b,ha5b=@ha5b,ha6b=@ha6b,ha7b=@ha7b,ha8b=@ha8b,hab9b=@hab9b,ha10b=@ha10b,ha11b=@ha11b,ha12b=@ha12b,debecierreb=@debecierreb,habercierreb=@habercierreb,dereguala=@dereguala,haregulaa=@haregulaa,deregulab=@deregulab,haregulab=@haregulab,tipodiario=@tipodiario,observaciones=@observaciones	WHERE ejercicio = @Ejercicio AND codigo=@codigo and tipodiario=@tipodiario Return", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaIdCuenta renames an account code only in cuentas. asientos rows keep
            ' @idcuentaOld. If @idcuenta already exists for the same ejercicio and tipo, the
            ' update fails with a PK_cuentas violation.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaIdCuenta (@ejercicio int = 0,@tipo int = 0,@idcuenta char(13) = '',@idcuentaOld char(13) = '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cuentas  SET idcuenta=@idcuenta WHERE ejercicio = @Ejercicio AND idcuenta=@idcuentaOld and tipo=@tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaLenCuenta has the same parameters and body as
            ' conta_ActualizaCuentaApunte: it sets idcuenta on the one apunte matching the full
            ' key and returns 0 or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaLenCuenta(@ejercicio int = 0,@fecapunte datetime = '',@apunte numeric(18,0) = 0,@idcuenta char(13)= '') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE asientos  SET idcuenta=@idcuenta WHERE ejercicio = @Ejercicio AND fecapunte=@fecapunte AND apunte=@apunte RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaM130 matches on ejercicio and periodo and sets periodo to the value
            ' it matched, so only idcentro and the data columns change. The bare Return gives 0 in
            ' every case.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaM130(@ejercicio int = 0,@idcentro int = 0,@periodo int = 0,@c1 money = 0,@c2 money = 0,@c3 money = 0,@c4 money = 0,@c5 money = 0,@c6 money = 0,@c7 money = 0,@c8 money = 0,@c9 money = 0,@c10 money = 0,@c11 money = 0,@c12 money = 0,@c13 money = 0,@c14 money = 0,@c15 money = 0,@c16 money = 0,@c17 money = 0,@c18 money = 0,@fecha datetime = '',@idfpago int = 0,@idestado int = 0,@complementaria bit = false,@anterior nvarchar(250)= '',@resultado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE m130  SET idcentro =@idcentro,periodo=@periodo,c1=@c1,c2=@c2,c3=@c3,c4=@c4,c5=@c5,c6=@c6,c7=@c7,c8=@c8,c9=@c9,c10=@c10,c11=@c11,c12=@c12,c13=@c13,c14=@c14,c15=@c15,c16=@c16,c17=@c17,c18=@c18,fecha=@fecha,idfpago=@idfpago,idestado=@idestado,complementaria=@complementaria,anterior=@anterior,resultado=@resultado	WHERE ejercicio = @Ejercicio AND periodo=@periodo Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaM300 overwrites every data column of the m300 row for ejercicio and
            ' periodo. The bare Return gives 0 even when no row matched.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaM300(@ejercicio int = 0,@periodo int = 0,@nif nvarchar(50)= '',@apellidos nvarchar(250)='',@nombre nvarchar(250)='',@calle nvarchar(250)='',@direccion nvarchar(250)='',@numerovia nvarchar(4)='',@escalera nvarchar(4)='',@piso nvarchar(4)='',@puerta nvarchar(4)='',@telefono nvarchar(15)='',@cp nvarchar(5)='',@municipio nvarchar(50)='',@provincia nvarchar(50)='',@bi0 money=0 ,@tipo0 float = 0,@cuota0 money = 0,@bi1 money = 0,@tipo1 float=0,@cuota1 money = 0,@bi2 money = 0,@tipo2 float = 0,@cuota2 money = 0,@bi3 money = 0,@tipo3 float = 0,@cuota3 money = 0,@bi4 money = 0,@tipo4 float = 0,@cuota4 money = 0,@bi5 money = 0,@tipo5 float = 0,@cuota5 money = 0,@bi6 money = 0,@tipo6 float = 0,@cuota6 money = 0,@casilla21 money = 0,@casilla22 money = 0,@casilla23 money = 0,@casilla24 money = 0,@casilla25 money = 0,@casilla26 money = 0,@casilla27 money = 0,@casilla28 money = 0,@casilla29 money = 0,@casilla30 money = 0,@casilla31 money = 0,@casilla32 money = 0,@casilla33 money = 0,@casilla34 money = 0,@casilla35 money = 0,@casilla36 money = 0,@casilla37 money = 0,@casilla38 money = 0,@casilla39 money = 0,@casilla40 money = 0,@casilla41 money = 0,@casilla42 money = 0,@casilla43 money = 0,@casilla44 money = 0,@casilla45 money = 0,@casilla46 money = 0,@casilla47 money = 0,@casilla48 money = 0,@casilla49 money = 0,@casilla50 money = 0,@estado int = 0,@codelectronico nvarchar(250) = '',@importedevolucion money = 0,@cccdevolucion char(20) = '',@fpago int = 0,@encuenta nvarchar(20)='',@importeingreso money = 0,@cccingreso nvarchar(50)='',@fecha datetime = '',@cuota18 money = 0,@importecompensar money = 0,@delegacion nvarchar(5)='',@administra nvarchar(5)= '',@codadmini char(5)='',@complementaria bit = false,@bjustificante nvarchar(50)='') WITH ENCRYPTION AS SET NOCOUNT ON UPDATE m300  SET nif =@nif,apellidos=@apellidos,nombre=@nombre,calle=@calle,direccion=@direccion,numerovia=@numerovia,escalera=@escalera,piso=@piso,puerta=@puerta,telefono=@telefono,cp=@cp,municipio=@municipio,provincia=@provincia,bi0=@bi0,tipo0=@tipo0,cuota0=@cuota0,bi1=@bi1,tipo1=@tipo1,cuota1=@cuota1,bi2=@bi2,tipo2=@tipo2,cuota2=@cuota2,bi3=@bi3,tipo3=@tipo3,cuota3=@cuota3,bi4=@bi4,tipo4=@tipo4,cuota4=@cuota4,bi5=@bi5,tipo5=@tipo5,cuota5=@cuota5,bi6=@bi6,tipo6=@tipo6,cuota6=@cuota6,casilla21=@casilla21,	casilla22=@casilla22,casilla23=@casilla23,	casilla24=@casilla24,casilla25=@casilla25,casilla26=@casilla26,casilla27=@casilla27,casilla28=@casilla28,casilla29=@casilla29,casilla30=@casilla30,casilla31=@casilla31,casilla32=@casilla32,casilla33=@casilla33,casilla34=@casilla34,casilla35=@casilla35,casilla36=@casilla36,casilla37=@casilla37,casilla38=@casilla38,casilla39=@casilla39,casilla40=@casilla40,casilla41=@casilla41,casilla42=@casilla42,casilla43=@casilla43,casilla44=@casilla44,casilla45=@casilla45,casilla46=@casilla46,casilla47=@casilla47,casilla48=@casilla48,casilla49=@casilla49,casilla50=@casilla50,estado=@estado,codelectronico=@codelectronico,importedevolucion=@importedevolucion,cccdevolucion=@cccdevolucion,fpago=@fpago,encuenta=@encuenta,importeingreso=@importeingreso,cccingreso=@cccingreso,fecha=@fecha,cuota18=@cuota18,importecompensar=@importecompensar,delegacion=@delegacion,administra=@administra,codadmini=@codadmini,complementaria=@complementaria,bjustificante=@bjustificante WHERE ejercicio = @Ejercicio AND periodo=@periodo Return", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaNombreCuenta changes only descripcion of one cuentas row. Balances
            ' and observaciones are left as they are.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaNombreCuenta(@idcuenta char(13) = '',@descripcion nvarchar(250) = '',@ejercicio int = 0,@tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cuentas  SET descripcion=@descripcion WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaNumeroDocumento only raises the counter. Example: numero = 41.
            ' @Numero 41 or lower returns 1 with no change, and @Numero 42 stores 42 and returns
            ' 0. When no contador row matches, the subquery is NULL, the comparison is not true,
            ' the UPDATE touches no row, and the result is still 0. @Ejercicio has no default, so
            ' every caller must pass it.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaNumeroDocumento(@Ejercicio int,@Centro int = 0,@Serie char(4)='',@Tipo int = 1,@Numero numeric) WITH ENCRYPTION AS SET NOCOUNT ON IF @Numero <= (select numero from contador where ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo) Return 1 Else UPDATE contador SET numero = @Numero WHERE ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo RETURN 0", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaPlanAmortizacion matches @Codigo against idcodigo. It updates every
            ' column except codigo and returns 0 or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaPlanAmortizacion(@Codigo int = 0,@fecha datetime = '',@codficiente float = 0,@importe money = 0,@deterioro money = 0,@contabilizado bit = false,@acumulado money = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE planamortizacion SET  fecha=@fecha,codficiente=@codficiente,importe=@importe,deterioro=@deterioro,contabilizado=@contabilizado,acumulado=@acumulado  WHERE idcodigo = @Codigo RETURN @@ROWCOUNT ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaPunteo sets only the punteo flag of one apunte, found by its full
            ' key, and returns 0 or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaPunteo(@ejercicio int = 0,@fecapunte datetime = '',@apunte numeric(18,0) = 0,@Punteo bit = False) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE asientos  SET punteo=@Punteo WHERE ejercicio = @Ejercicio AND fecapunte=@fecapunte AND apunte=@apunte RETURN @@ROWCOUNT ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaSaldoCuenta first sends a SELECT * result set, then adds @Importe to
            ' one column, and only when @Tipo is 0. @DH 2 adds to deapertura, 3 to haapertura, 4
            ' and 6 to deregula, and 5 and 7 to haregula, whatever @Mes is. @DH 0 adds to de1 to
            ' de12 and @DH 1 to ha1 to ha12, chosen by @Mes. Example: @Mes 3, @DH 1 and @Importe
            ' 150 raise ha3 by 150. Any other @Tipo, or a @Mes outside 1 to 12, changes nothing.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaSaldoCuenta(@idcuenta char(13) = '',@ejercicio int = 0,@Mes int = 0,@Tipo int = 0,@Importe money = 0,@DH int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select * from cuentas where ejercicio=@ejercicio AND idcuenta=@idcuenta AND tipo=@Tipo if @DH = 2 AND @Tipo = 0 BEGIN UPDATE cuentas  SET deapertura=deapertura+@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @DH=3 AND @Tipo=0 BEGIN UPDATE cuentas  SET haapertura=haapertura+@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @DH=4 AND @Tipo=0 BEGIN UPDATE cuentas  SET deregula=deregula+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @DH=5 AND @Tipo=0 BEGIN UPDATE cuentas  SET haregula=haregula+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @DH=6 AND @Tipo=0 BEGIN UPDATE cuentas  SET deregula=deregula+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @DH=7 AND @Tipo=0 BEGIN UPDATE cuentas  SET haregula=haregula+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 1 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de1=de1+@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 2 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de2= de2+@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 3 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de3=de3+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes=4 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de4=de4+@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 5 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de5=de5+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 6 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de6=de6+@Importe WHERE ejercicio=@Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes=7 AND @Tipo=0 AND @DH=0 BEGIN UPDATE cuentas  SET de7= de7 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 8 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de8= de8 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 9 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de9= de9 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 10 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de10 = de10 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 11 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de11 = de11 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 12 AND @Tipo = 0 AND @DH = 0 BEGIN UPDATE cuentas  SET de12 = de12 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End  if @Mes = 1 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha1= ha1 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 2 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha2= ha2 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 3 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha3= ha3 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 4 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha4= ha4 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 5 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha5= ha5 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 6 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha6= ha6 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 7 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha7= ha7 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 8 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha8= ha8 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 9 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha9= ha9 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 10 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha10= ha10 +@Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 11 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha11= ha11 + @Importe WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return End if @Mes = 12 AND @Tipo = 0 AND @DH = 1 BEGIN UPDATE cuentas  SET ha12= ha12 +@Importe  WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return END", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaSaldoCuentaMesDebe replaces, not adds to, the month column given by
            ' MONTH(@Fecha), in the year given by YEAR(@Fecha). The new value is the sum of debe
            ' over apuntes dated exactly @Fecha for that account and tipo. Example: a @Fecha in
            ' month 3 with apuntes of 100 and 50 that day sets de3 to 150, whatever de3 held. With
            ' no apuntes, ISNULL makes the value 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE conta_ActualizaSaldoCuentaMesDebe(@Fecha datetime='',@Cuenta char(13)='',@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @TotalDebe money DECLARE @Mes int DECLARE @Ejercicio int SET @TotalDebe = ISNULL((SELECT SUM(debe) FROM asientos WHERE (fecapunte = @Fecha) AND (idcuenta = @Cuenta) AND (tipo = @Tipo)),0) SET @Mes = MONTH(@Fecha) SET @Ejercicio = YEAR(@Fecha) if @Mes=1 UPDATE cuentas SET de1=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=2 UPDATE cuentas SET de2=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=3 UPDATE cuentas SET de3=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=4 UPDATE cuentas SET de4=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=5 UPDATE cuentas SET de5=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=6 UPDATE cuentas SET de6=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=7 UPDATE cuentas SET de7=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=8 UPDATE cuentas SET de8=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=9 UPDATE cuentas SET de9=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=10 UPDATE cuentas SET de10=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=11 UPDATE cuentas SET de11=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=12 UPDATE cuentas SET de12=@TotalDebe WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo  ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ActualizaSaldoCuentaMesHaber works the same way as the debe version, on haber
            ' and ha1 to ha12. The total comes only from apuntes dated exactly @Fecha and replaces
            ' the month's stored value.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ActualizaSaldoCuentaMesHaber(@Fecha datetime='',@Cuenta char(13)='',@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @TotalHaber money DECLARE @Mes int DECLARE @Ejercicio int SET @TotalHaber = ISNULL((SELECT SUM(haber) FROM asientos WHERE (fecapunte = @Fecha) AND (idcuenta = @Cuenta) AND (tipo = @Tipo)),0) SET @Mes = MONTH(@Fecha) SET @Ejercicio = YEAR(@Fecha) if @Mes=1 UPDATE cuentas SET ha1=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=2 UPDATE cuentas SET ha2=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=3 UPDATE cuentas SET ha3=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=4 UPDATE cuentas SET ha4=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=5 UPDATE cuentas SET ha5=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=6 UPDATE cuentas SET ha6=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=7 UPDATE cuentas SET ha7=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=8 UPDATE cuentas SET ha8=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=9 UPDATE cuentas SET ha9=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=10 UPDATE cuentas SET ha10=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=11 UPDATE cuentas SET ha11=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo Else If @Mes=12 UPDATE cuentas SET ha12=@TotalHaber WHERE ejercicio = @Ejercicio AND idcuenta = @Cuenta AND tipo = @Tipo ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraAmortizacion deletes one amortizacion row by idcodigo and returns 0 or 1.
            ' Rows in planamortizacion are not touched by this procedure.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraAmortizacion(@codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM amortizacion WHERE idcodigo=@codigo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-----------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' In conta_BorraApunte, @nli is matched against apunte. Together with ejercicio and
            ' fecapunte this is the full key, so at most one row goes and the procedure returns 0
            ' or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraApunte(@ejercicio int = 0,@fecha datetime = '',@nli numeric(18,0)= 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM asientos WHERE ejercicio = @ejercicio AND fecapunte = @fecha AND apunte = @nli RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraApunteDocumento deletes every apunte of one document, identified by tipo,
            ' ejercicio, idcentro, serie, nfactura and idcc. It ends without RETURN, so its status
            ' is 0 however many rows were removed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraApunteDocumento(@tipo int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(9,0) = 0,@CC int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM asientos WHERE tipo=@tipo AND ejercicio=@ejercicio and idcentro=@centro and serie=@serie and nfactura=@numero and idcc=@CC", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraApuntesDocumento performs the same delete, but over an inclusive
            ' fecapunte range instead of one serie and number. It also returns status 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraApuntesDocumento(@tipo int = 0,@ejercicio int = 0,@centro int = 0,@DFecha datetime = '',@HFecha datetime = '',@CC int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM asientos WHERE tipo=@tipo AND ejercicio=@ejercicio and idcentro=@centro and fecapunte>=@DFecha and fecapunte<=@HFecha and idcc=@CC", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '-----------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraAsiento works on an inclusive date range and tipo. @TipoAA 0 bounds the
            ' delete by apunte number, and any other value bounds it by asiento number. Example:
            ' @TipoAA 1, @DA 5 and @HA 8 delete asientos 5 to 8 in the range. It returns the
            ' number of rows deleted.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraAsiento(@Dfecha datetime = '',@Hfecha datetime = '',@TipoCuenta int= 0,@TipoAA int = 0,@DA numeric(9,0) = 0,@HA numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON if @TipoAA = 0 DELETE FROM asientos WHERE fecapunte >= @Dfecha AND fecapunte <= @Hfecha AND tipo=@TipoCuenta AND apunte >= @DA AND apunte <= @HA Else DELETE FROM asientos WHERE fecapunte >= @Dfecha AND fecapunte <= @Hfecha AND tipo=@TipoCuenta AND asiento >= @DA AND asiento <= @HA RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraCuenta removes the cuentas row only. Apuntes in asientos that still carry
            ' the code stay in place.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraCuenta(@ejercicio int = 0,@idcuenta char(13) = '',@tipo int= 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM cuentas WHERE ejercicio = @ejercicio AND idcuenta = @idcuenta AND tipo = @tipo  ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' In conta_BorraExistencias, @idcuenta is compared with existencias.codigo and @tipo
            ' with tipodiario. It returns status 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraExistencias(@ejercicio int = 0,@idcuenta char(13) = '',@tipo int= 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM existencias WHERE ejercicio = @ejercicio AND codigo = @idcuenta AND tipodiario = @tipo ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraFacturasAntiguas removes only apuntes with nfactura above 0, in an
            ' inclusive date range, for one tipo and idcc. Apuntes with no invoice number survive.
            ' It returns the number of rows deleted.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_BorraFacturasAntiguas(@Dfecha datetime = '',@Hfecha datetime = '',@Idcc int = 0,@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON delete  from asientos where fecapunte>=@Dfecha AND fecapunte<=@Hfecha AND tipo=@Tipo AND idcc = @Idcc AND nfactura > 0 RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraPlanAmortizacion matches @codigo against the IDENTITY idcodigo, not the
            ' codigo column, and returns 0 or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE conta_BorraPlanAmortizacion(@codigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM planamortizacion WHERE idcodigo=@codigo	RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_BorraProcedimiento passes the name to DROP PROCEDURE through dynamic EXEC, in
            ' the current database. The statement that actually runs is the text built inside
            ' EXEC(...). A name that matches no procedure makes the DROP raise an error to the
            ' caller.
            SqlCom = New SqlCommand("CREATE PROCEDURE conta_BorraProcedimiento (@nombreprocedimiento varchar(1000) = '') WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @SQL VARCHAR(8000) SELECT @SQL = 'USE ' + DB_NAME() + CHAR(10) SET @SQL = @SQL + 'DROP PROCEDURE ' + @nombreprocedimiento EXEC('DROP PROCEDURE ' + @nombreprocedimiento )", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ExisteApuntesFactura returns the matching apuntes as a result set, and their
            ' count as its status. The match is on one fecapunte, serie and nfactura, across every
            ' ejercicio and tipo.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ExisteApuntesFactura(@Fecha datetime = '',@Serie char(4) = '',@Numero numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON SELECT * FROM asientos WHERE fecapunte=@Fecha and serie=@Serie and nfactura=@numero RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ExisteProcedimiento checks INFORMATION_SCHEMA.ROUTINES, which lists functions
            ' as well as procedures, in any schema. It returns the number of routines with that
            ' name, so 0 means none.
            SqlCom = New SqlCommand("Create PROCEDURE conta_ExisteProcedimiento (@nombreprocedimiento varchar(200)= '') WITH ENCRYPTION AS SET NOCOUNT ON SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = @nombreprocedimiento RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ExisteTipoDocumento returns 1 when a contador row exists for the four key
            ' values and 0 otherwise. @Ejercicio has no default and must be passed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ExisteTipoDocumento(@Ejercicio int,@Centro int = 0,@Serie char(4)='',@Tipo int = 1)  WITH ENCRYPTION AS SET NOCOUNT ON IF EXISTS(select * from contador where ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo) Return 1 Else Return 0 ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeBorradoNumeroDocumento returns, as its status, the value of the first
            ' non-zero slot from borra1 to borra6. Example: borra1 = 0 and borra2 = 12 return 12.
            ' With every slot 0, or no matching row, it falls off the end with status 0. The
            ' numeric(9,0) slot values always fit in the int return status. The value does not
            ' come back through @NumeroBorrado.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeBorradoNumeroDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4)='',@Tipo int = 0,@NumeroBorrado int = 0 OUTPUT) WITH ENCRYPTION AS DECLARE @Ultimonumero numeric SET @Ultimonumero = 0 SET NOCOUNT ON SET @Ultimonumero = (select borra1 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if 	@Ultimonumero > 0 RETURN @Ultimonumero Else SET @Ultimonumero = (select borra2 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 RETURN @Ultimonumero Else SET @Ultimonumero = (select borra3 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 RETURN @Ultimonumero Else SET @Ultimonumero = (select borra4 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if 	@Ultimonumero > 0 RETURN @Ultimonumero  Else SET @Ultimonumero = (select borra5 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if 	@Ultimonumero > 0 RETURN @Ultimonumero Else SET @Ultimonumero = (select borra6 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 RETURN @Ultimonumero ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeCuentaContable returns the cuentas row as a result set and the row count, 0
            ' or 1, as its status.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeCuentaContable(@ejercicio int = 0,@Cuenta char(13) = '',@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON  select * from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' SQL Server's deferred name resolution lets this CREATE succeed even if the
            ' ejercicios table does not exist yet. A missing table shows up only when
            ' conta_LeeEjercicio runs.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeEjercicio(@ejercicio int = 0)WITH ENCRYPTION AS SET NOCOUNT ON select ejercicio from  ejercicios where ejercicio=@ejercicio RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteApunte selects every apunte of one document by tipo, ejercicio,
            ' centro, serie and nfactura. It returns their count, so 0 means the document has no
            ' apuntes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteApunte(@tipo int = 0,@ejercicio int = 0,@centro int = 0,@serie char(4) = '',@numero numeric(9,0) = 0) WITH ENCRYPTION AS SET NOCOUNT ON  select * from asientos where tipo=@tipo AND ejercicio=@ejercicio and idcentro=@centro and serie=@serie and nfactura=@numero RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteBorradoNumeroDocumento returns the index from 1 to 6 of the first
            ' non-zero borra slot, not its value. Example: borra1 = 0 and borra2 = 12 return 2. It
            ' returns 0 when every slot is empty or no row matches.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteBorradoNumeroDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4)='',@Tipo int = 0) WITH ENCRYPTION AS DECLARE @Ultimonumero numeric SET @Ultimonumero = 0 SET NOCOUNT ON SET @Ultimonumero = (select borra1 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 Return 1 Else SET @Ultimonumero = (select borra2 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 Return 2 Else SET @Ultimonumero = (select borra3 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 Return 3 Else SET @Ultimonumero = (select borra4 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 Return 4 Else SET @Ultimonumero = (select borra5 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if @Ultimonumero > 0 Return 5 Else SET @Ultimonumero = (select borra6 from contador where idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo) if 	@Ultimonumero > 0 Return 6 Else SET @UltimoNumero = (select numero from contador where ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo) RETURN 0", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteContabilizadaFactura matches on ejercicio, serie, nfactura and idcc
            ' only, so apuntes of any tipo or centro count. It returns the number of matching
            ' rows.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteContabilizadaFactura(@ejercicio int = 0,@Serie char(4) = '',@NFactura numeric(9,0) = 0,@IdCC int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select ejercicio,serie,nfactura from asientos where ejercicio=@ejercicio AND serie=@Serie AND nfactura=@NFactura and idcc=@IdCC RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteCuenta returns only idcuenta, and 1 or 0 as its status, because the
            ' three filter columns form PK_cuentas.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteCuenta(@ejercicio int = 0,@Cuenta char(13) = '',@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select idcuenta from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' @ejercicio has no default here, unlike the sibling procedures, so a call that omits
            ' it fails. conta_LeeExisteCuentaExistencia matches @Cuenta against codigo and @Tipo
            ' against tipodiario.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteCuentaExistencia(@ejercicio int,@Cuenta char(13) = '',@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select codigo from existencias where ejercicio=@ejercicio AND codigo=@Cuenta AND tipodiario=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteM130 filters on the full key of m130, so it returns 0 or 1 along with
            ' the row as a result set.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteM130(@ejercicio int = 0,@periodo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select * from m130 where ejercicio=@ejercicio AND periodo=@periodo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeExisteM300 behaves the same way on m300's ejercicio and periodo key: the
            ' status is 0 or 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeExisteM300(@ejercicio int = 0,@periodo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select * from m300 where ejercicio=@ejercicio AND periodo=@periodo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeNivelCuentaContable returns the cuentas row for the exact ejercicio,
            ' idcuenta and tipo. @Nivel is passed to LEFT, which raises an error on a negative
            ' length, so @Nivel must be 0 or greater.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeNivelCuentaContable(@ejercicio int = 0,@Cuenta char(13) = '',@Nivel int = 0,@Tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select * from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo AND LEFT(idcuenta,@Nivel)>=LEFT(@Cuenta,@nivel) AND LEFT(idcuenta,@Nivel)<=LEFT(@Cuenta,@Nivel) RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeNombreConcepto assigns @nombre only when a conceptos row matches. With no
            ' match, the OUTPUT comes back holding whatever the caller passed in.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeNombreConcepto(@Codigo int = 0,@nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @nombre=descripcion from conceptos where idconcepto=@Codigo", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeNombreCuenta reads titulo from plancontable, not descripcion from cuentas,
            ' and takes no ejercicio or tipo. With no match, @nombre keeps its input value.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeNombreCuenta(@Cuenta char(13) = '',@nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @nombre=titulo from plancontable where idcuenta=@Cuenta", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeNombreCuentaContable reads descripcion from the cuentas row for ejercicio,
            ' idcuenta and tipo. With no match, @nombre is left as passed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeNombreCuentaContable(@ejercicio int= 0,@Cuenta char(13) = '',@Tipo int = 0,@nombre nvarchar(250) = '' OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @nombre=descripcion from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeNumeroDocumento returns numero + 1 as its status. Example: numero = 41
            ' returns 42, and the row itself is not changed. With no matching row the sum is NULL.
            ' SQL Server then replaces the NULL return status with 0 and sends a warning message.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeNumeroDocumento(@Ejercicio int = 0,@Centro int = 0,@Serie char(4)='',@Tipo int = 0) WITH ENCRYPTION AS DECLARE @Ultimonumero numeric SET @Ultimonumero = 0 SET NOCOUNT ON SET @UltimoNumero = (select numero from contador where ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and tipo=@Tipo) + 1 RETURN @Ultimonumero ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' In conta_LeeSaldoCuentaContable, @Tipo 0 adds deapertura and de1 to de12 into @Debe,
            ' and haapertura and ha1 to ha12 into @Haber. Any other @Tipo uses deapertur2,
            ' haapertur2 and the b-suffixed months. Example: deapertura 100, de1 50, other debe
            ' columns 0, gives @Debe 150. Regulation and closing columns are not included. With no
            ' row, both OUTPUTs keep their input values and the status is 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoCuentaContable(@ejercicio int = 0,@Cuenta char(13) = '',@Tipo int = 0,@Debe money = 0 OUTPUT,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON IF @Tipo = 0 select @Debe = (deapertura+de1+de2+de3+de4+de5+de6+de7+de8+de9+de10+de11+de12),@Haber = (haapertura+ha1+ha2+ha3+ha4+ha5+ha6+ha7+ha8+ha9+ha10+ha11+ha12) from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo ELSE select @Debe = (deapertur2+de1b+de2b+de3b+de4b+de5b+de6b+de7b+de8b+de9b+de10b+de11b+de12b),@Haber = (haapertur2+ha1b+ha2b+ha3b+ha4b+ha5b+ha6b+ha7b+ha8b+ha9b+ha10b+ha11b+ha12b) from cuentas where ejercicio=@ejercicio AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' SUM over no matching rows gives NULL, so @Debe can come back NULL rather than 0. An
            ' aggregate without GROUP BY always yields one row, so @@ROWCOUNT, and with it the
            ' status, is 1 whether or not any apunte matched.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoDebeAnteriorSubCuenta(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@Debe money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Debe=SUM(debe)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoDebeAnteriorSubCuentaSin is the same sum with apuntes whose idcc
            ' equals @cc left out. The empty-match NULL and the status of 1 apply as above.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoDebeAnteriorSubCuentaSin(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@cc int = 0,@debe money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @debe=SUM(debe)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo AND idcc <> @cc RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoDebeDia sums debe for one exact fecapunte and tipo, over every
            ' account. It returns NULL in @Debe when the day has no apuntes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoDebeDia(@fecha datetime = '',@Tipo int = 0,@Debe money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Debe = SUM(debe) from asientos where fecapunte=@fecha AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoDebeEjercicio sums debe for a whole ejercicio, across every account
            ' and tipo. @Debe is NULL for a year with no apuntes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoDebeEjercicio(@ejercicio int = 0,@Debe money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Debe = SUM(debe) from asientos where ejercicio=@ejercicio RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoDebeSubCuentaIdCC keeps only apuntes whose idcc equals @cc, the
            ' opposite of the Sin variant.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoDebeSubCuentaIdCC(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@cc int = 0,@debe money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @debe=SUM(debe)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo AND idcc = @cc RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoHaberAnteriorSubCuenta mirrors conta_LeeSaldoDebeAnteriorSubCuenta on
            ' haber. @Haber is NULL on no match, and the status is always 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoHaberAnteriorSubCuenta(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Haber=SUM(haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoHaberAnteriorSubCuentaSin mirrors the debe Sin variant: rows with idcc
            ' equal to @cc are excluded.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoHaberAnteriorSubCuentaSin(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@cc int = 0,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Haber=SUM(haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo AND idcc <> @cc RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoHaberDia sums haber for one exact date and tipo over every account. It
            ' gives NULL when the day has no apuntes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoHaberDia(@fecha datetime = '',@Tipo int = 0,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Haber = SUM(haber) from asientos where fecapunte=@fecha AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoHaberEjercicio sums haber for one ejercicio over every account and
            ' tipo. It gives NULL for an empty year.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoHaberEjercicio(@ejercicio int = 0,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Haber = SUM(haber) from asientos where ejercicio=@ejercicio RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoHaberSubCuentaIdCC mirrors the debe IdCC variant: only apuntes with
            ' idcc equal to @cc are summed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoHaberSubCuentaIdCC(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@cc int = 0,@haber money = 0 OUTPUT)  WITH ENCRYPTION AS SET NOCOUNT ON select @haber=SUM(haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo AND idcc = @cc RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoSCuenta compares account prefixes of @Nivel characters. Example:
            ' @Nivel 3, @DCuenta starting 430 and @HCuenta starting 439 take in every account
            ' whose first three characters lie from 430 to 439. @Nivel 0 makes every prefix empty,
            ' so every account matches. tipo <= @Tipo includes all lower tipos. @Saldo receives
            ' SUM(debe-haber), which is NULL when nothing matches. The procedure has no RETURN, so
            ' its status is 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoSCuenta(@DCuenta char(13) = '',@HCuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Nivel int = 0,@Tipo int = 0,@Saldo money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Saldo=SUM(debe-haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND LEFT(idcuenta,@Nivel)>=LEFT(@DCuenta,@nivel) AND LEFT(idcuenta,@Nivel)<=LEFT(@HCuenta,@Nivel) AND tipo<=@Tipo", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoSCuentaDebe uses the same prefix range, tipo <= @Tipo and date filter
            ' as conta_LeeSaldoSCuenta, but sums debe alone into @Saldo.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoSCuentaDebe(@DCuenta char(13) = '',@HCuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Nivel int = 0,@Tipo int = 0,@Saldo money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Saldo=SUM(debe)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND LEFT(idcuenta,@Nivel)>=LEFT(@DCuenta,@nivel) AND LEFT(idcuenta,@Nivel)<=LEFT(@HCuenta,@Nivel) AND tipo<=@Tipo", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoSCuentaHaber uses the same filters and sums haber alone into @Saldo.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoSCuentaHaber(@DCuenta char(13) = '',@HCuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Nivel int = 0,@Tipo int = 0,@Saldo money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Saldo=SUM(haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND LEFT(idcuenta,@Nivel)>=LEFT(@DCuenta,@nivel) AND LEFT(idcuenta,@Nivel)<=LEFT(@HCuenta,@Nivel) AND tipo<=@Tipo", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoSubCuenta fills both OUTPUTs in one pass over a single account, an
            ' inclusive date range and an exact tipo. Each is NULL when nothing matches, and the
            ' status is always 1.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoSubCuenta(@Cuenta char(13) = '',@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@Debe money = 0 OUTPUT,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Debe=SUM(debe),@Haber=SUM(haber)  from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND idcuenta=@Cuenta AND tipo=@Tipo RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_LeeSaldoSubCuentaSin matches a prefix of @Nivel characters for equality rather
            ' than a range, takes tipo <= @Tipo, and always leaves out apuntes whose idcc is 90 or
            ' 91, whatever the caller passes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_LeeSaldoSubCuentaSin(@Cuenta char(13) = '',@Nivel int = 0,@DFecha datetime = '',@HFecha datetime = '',@Tipo int = 0,@Debe money = 0 OUTPUT,@Haber money = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Debe=SUM(debe),@Haber=SUM(haber) from asientos where fecapunte>=@DFecha AND fecapunte<=@HFecha AND LEFT(idcuenta,@Nivel)=LEFT(@Cuenta,@nivel) AND tipo<=@Tipo AND idcc <> 90 AND idcc <> 91 RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoAmortizacion accepts @idcodigo but does not insert it, because the
            ' IDENTITY column assigns the key. The new key comes back as the return status,
            ' through SCOPE_IDENTITY(), which ignores identity values produced by triggers.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoAmortizacion(@idcodigo int = 0,@descripcion nchar(250) = '',@cuenta nchar(13) = '',@fechacompra datetime = '',@valorcompra money = 0,@idproveedor numeric(10,0) = 0,@documento nchar(50) = '',@ubicacion nchar(250) = '',@usado bit = false,@ctadotacion nchar(13) = '',@ctaacumulado nchar(13) = '',@idgrupo int = 0,@idtipo int = 0,@anos int = 0,@coeficiente float = 0,@porcentajelineal float = 0,@fechabaja datetime = '',@causabaja nchar(250) = '',@fecultimaamor datetime = '',@tipoamortizacion int = 0,@porcetajeamoranual float = 0,@amorejerant money = 0,@amorejer money = 0,@concepto nchar(250) = '',@cuota money = 0) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO amortizacion (descripcion,cuenta,fechacompra,valorcompra,idproveedor,documento,ubicacion,usado,ctadotacion,ctaacumulado,idgrupo,idtipo,años,coeficiente,porcentajelineal,fechabaja,causabaja,fecultimaamor,tipoamortizacion,porcetajeamoranual,amorejerant,amorejer,concepto,cuota) VALUES (@descripcion,@cuenta,@fechacompra,@valorcompra,@idproveedor,@documento,@ubicacion,@usado,@ctadotacion,@ctaacumulado,@idgrupo,@idtipo,@anos,@coeficiente,@porcentajelineal,@fechabaja,@causabaja,@fecultimaamor,@tipoamortizacion,@porcetajeamoranual,@amorejerant,@amorejer,@concepto,@cuota) RETURN SCOPE_IDENTITY()", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' In conta_NuevoApunte, the caller must supply apunte. A repeated ejercicio, fecapunte
            ' and apunte combination fails with a PK_asientos violation. The bare Return gives
            ' status 0.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoApunte(@ejercicio int = 0,@fecapunte datetime = '',@apunte numeric(18,0) = 0,@asiento numeric(18,0) = 0,@fecvto datetime = '',@documento char(15) = '',@punteo bit = false,@concepto nvarchar(250) = '',@observaciones nvarchar(250) = '',@idcuenta char(13) = '',@tipo int = 0,@fecvalor datetime = '',@idcc int = 0,@serie char(4) = '',@nfactura numeric(9,0) = 0,@moneda int = 0,@idproyecto int = 0,@iddepartamento int = 0,@debe money = 0,@haber money = 0,@idusuario int = 0,@exporta bit = false,@idcentro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO asientos(ejercicio,fecapunte,apunte,asiento,fecvto,documento,punteo,concepto,observaciones,idcuenta,tipo,fecvalor,idcc,serie,nfactura,moneda,idproyecto,iddepartamento,debe,haber,idusuario,exporta,idcentro) VALUES(@ejercicio,@fecapunte,@apunte,@asiento,@fecvto,@documento,@punteo,@concepto,@observaciones,@idcuenta,@tipo,@fecvalor,@idcc,@serie,@nfactura,@moneda,@idproyecto,@iddepartamento,@debe,@haber,@idusuario,@exporta,@idcentro) Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoConcepto returns the new idconcepto as its status. Its column-less INSERT
            ' matches the single descripcion column of conceptos.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoConcepto(@Descripcion nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO conceptos   VALUES (@Descripcion) RETURN SCOPE_IDENTITY() ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoContador fills in missing values. @Ejer 0 becomes the current year. A
            ' blank @Seri (LEN ignores trailing spaces) becomes the year's text, cut to the four
            ' characters of char(4). @Descri is always replaced by the year's text, so a
            ' description passed in is never stored. It returns 1 after the insert, and a
            ' duplicate key raises a PK_series violation.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoContador(@Ejer int = 0,@Centro int = 0,@Seri char(4) = '',@Numer numeric = 0,@Bor1 numeric = 0,@Bor2 numeric = 0,@Bor3 numeric = 0,@Bor4 numeric = 0,@Bor5 numeric = 0,@Bor6 numeric = 0,@Tip int = 0,@Descri nvarchar(150) = '',@Ofi bit = True,@Conta bit = True) WITH ENCRYPTION As SET NOCOUNT ON IF @Ejer = 0 SET @Ejer = YEAR(GETDATE()) IF LEN(@Seri) = 0 SET @Seri = CAST(@Ejer AS char) SET @Descri = CAST(@Ejer AS char) Insert INTO contador (idcentro,ejercicio,serie,numero,borra1,borra2,borra3,borra4,borra5,borra6,tipo,descripcion,oficial,contabiliza) VALUES (@Centro,@Ejer,@Seri,@Numer,@Bor1,@Bor2,@Bor3,@Bor4,@Bor5,@Bor6,@Tip,@Descri,@Ofi,@Conta) RETURN @@ROWCOUNT ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoCuenta supplies every NOT NULL column of cuentas, with 0 or '' when
            ' omitted. A second row for the same idcuenta, ejercicio and tipo fails on PK_cuentas.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoCuenta(@idcuenta char(13) = '',@descripcion nvarchar(250) = '',@ejercicio int = 0,@de1 money = 0,@de2 money = 0,@de3 money = 0,@de4 money = 0,@de5 money = 0,@de6 money = 0,@de7 money = 0,@de8 money = 0,@de9 money =0 ,@de10 money = 0,@de11 money = 0,@de12 money = 0,@ha1 money = 0,@ha2 money = 0,@ha3 money = 0,@ha4 money = 0,@ha5 money = 0,@ha6 money = 0,@ha7 money = 0,@ha8 money = 0,@ha9 money =0 ,@ha10 money = 0,@ha11 money = 0,@ha12 money = 0,@de1b money = 0,@de2b money = 0,@de3b money = 0,@de4b money = 0,@de5b money =0,@de6b money = 0,@de7b money = 0,@de8b money = 0,@de9b money = 0,@de10b money = 0,@de11b money = 0,@de12b money = 0,@ha1b money = 0,@ha2b money = 0,@ha3b money = 0,@ha4b money = 0,@ha5b money = 0,@ha6b money = 0,@ha7b money = 0,@ha8b money = 0,@ha9b money = 0,@ha10b money = 0,@ha11b money = 0,@ha12b money = 0,@deapertura money = 0,@haapertura money = 0,@deapertur2 money = 0,@haapertur2 money = 0,@deregula money = 0,@haregula money = 0,@deregulab money = 0,@haregulab money = 0,@decierre money = 0,@hacierre money = 0,@decierreb money = 0,@hacierreb money = 0,@observaciones nvarchar(250) = '',@tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO cuentas(idcuenta,descripcion,ejercicio,de1,de2,de3,de4,de5,de6,de7,de8,de9,de10,de11,de12,ha1,ha2,ha3,ha4,ha5,ha6,ha7,ha8,ha9,ha10,ha11,ha12,de1b,de2b,de3b,de4b,de5b,de6b,de7b,de8b,de9b,de10b,de11b,de12b,ha1b,ha2b,ha3b,ha4b,ha5b,ha6b,ha7b,ha8b,ha9b,ha10b,ha11b,ha12b,deapertura,haapertura,deapertur2,haapertur2,deregula,haregula,deregulab,haregulab,decierre,hacierre,decierreb,hacierreb,observaciones,tipo) VALUES(@idcuenta,@descripcion,@ejercicio,@de1,@de2,@de3,@de4,@de5,@de6,@de7,@de8,@de9,@de10,@de11,@de12,@ha1,@ha2,@ha3,@ha4,@ha5,@ha6,@ha7,@ha8,@ha9,@ha10,@ha11,@ha12,@de1b,@de2b,@de3b,@de4b,@de5b,@de6b,@de7b,@de8b,@de9b,@de10b,@de11b,@de12b,@ha1b,@ha2b,@ha3b,@ha4b,@ha5b,@ha6b,@ha7b,@ha8b,@ha9b,@ha10b,@ha11b,@ha12b,@deapertura,@haapertura,@deapertur2,@haapertur2,@deregula,@haregula,@deregulab,@haregulab,@decierre,@hacierre,@decierreb,@hacierreb,@observaciones,@tipo) Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoDocumento inserts the values exactly as passed, with no year or serie
            ' defaulting. Its @serie is char(10) like the column, unlike the char(4) of
            ' conta_NuevoContador.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoDocumento(@idcentro int = 0,@ejercicio int = 0,@serie char(10) = '',@numero numeric(9,0) = 0,@borra1 numeric(9,0) = 0,@borra2 numeric(9,0) = 0,@borra3 numeric(9,0) = 0,@borra4 numeric(9,0) = 0,@borra5 numeric(9,0) = 0,@borra6 numeric(9,0) = 0,@tipo int = 0,@descripcion nvarchar(150) = '',@oficial bit = true,@contabiliza bit = true) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO contador (idcentro,ejercicio,serie,numero,borra1,borra2,borra3,borra4,borra5,borra6,tipo,descripcion,oficial,contabiliza) VALUES (@idcentro,@ejercicio,@serie,@numero,@borra1,@borra2,@borra3,@borra4,@borra5,@borra6,@tipo,@descripcion,@oficial,@contabiliza)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoExistencia inserts every column of existencias, including hab9b. A
            ' repeated ejercicio, codigo and tipodiario fails on PK_existencias.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoExistencia(@ejercicio int = 0,@codigo char(13) = '',@descripcion nvarchar(250) = '',@inicio money = 0,@de1a money = 0,@de2a money = 0,@de3a money = 0,@de4a money = 0,@de5a money = 0,@de6a money = 0,@de7a money = 0,@de8a money = 0,@de9a money = 0,@de10a money = 0,@de11a money = 0,@de12a money = 0,@ha1a money = 0,@ha2a money = 0,@ha3a money = 0,@ha4a money = 0,@ha5a money = 0,@ha6a money = 0,@ha7a money = 0,@ha8a money = 0,@ha9a money = 0,@ha10a money = 0,@ha11a money = 0,@ha12a money = 0,@debecierrea money = 0,@habercierrea money = 0,@haberapertura money = 0,@debeapertura money = 0,@de1b money = 0,@de2b money = 0,@de3b money = 0,@de4b money = 0,@de5b money = 0,@de6b money = 0,@de7b money = 0,@de8b money = 0,@de9b money = 0,@de10b money = 0,@de11b money = 0,@de12b money = 0,@ha1b money = 0,@ha2b money = 0,@ha3b money = 0,@ha4b money = 0,@ha5b money = 0,@ha6b money = 0,@ha7b money = 0,@ha8b money = 0,@hab9b money = 0,@ha10b money = 0,@ha11b money = 0,@ha12b money = 0,@debecierreb money = 0,@habercierreb money = 0,@dereguala money = 0,@haregulaa money = 0,@deregulab money = 0,@haregulab money = 0,@tipodiario int = 0,@observaciones nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO existencias(ejercicio,codigo,descripcion,inicio,de1a,de2a,de3a,de4a,de5a,de6a,de7a,de8a,de9a,de10a,de11a,de12a,ha1a,ha2a,ha3a,ha4a,ha5a,ha6a,ha7a,ha8a,ha9a,ha10a,ha11a,ha12a,debecierrea,habercierrea,haberapertura,debeapertura,de1b,de2b,de3b,de4b,de5b,de6b,de7b,de8b,de9b,de10b,de11b,de12b,ha1b,ha2b,ha3b,ha4b,ha5b,ha6b,ha7b,ha8b,hab9b,ha10b,ha11b,ha12b,debecierreb,habercierreb,dereguala,haregulaa,deregulab,haregulab,tipodiario,observaciones) VALUES(@ejercicio,@codigo,@descripcion,@inicio,@de1a,@de2a,@de3a,@de4a,@de5a,@de6a,@de7a,@de8a,@de9a,@de10a,@de11a,@de12a,@ha1a,@ha2a,@ha3a,@ha4a,@ha5a,@ha6a,@ha7a,@ha8a,@ha9a,@ha10a,@ha11a,@ha12a,@debecierrea,@habercierrea,@haberapertura,@debeapertura,@de1b,@de2b,@de3b,@de4b,@de5b,@de6b,@de7b,@de8b,@de9b,@de10b,@de11b,@de12b,@ha1b,@ha2b,@ha3b,@ha4b,@ha5b,@ha6b,@ha7b,@ha8b,@hab9b,@ha10b,@ha11b,@ha12b,@debecierreb,@habercierreb,@dereguala,@haregulaa,@deregulab,@haregulab,@tipodiario,@observaciones) Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoM130 raises a key violation for an ejercicio and periodo that already
            ' exist, even when idcentro differs. It returns status 0 after a successful insert.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoM130(@ejercicio int = 0,@idcentro int = 0,@periodo int = 0,@c1 money = 0,@c2 money = 0,@c3 money = 0,@c4 money = 0,@c5 money = 0,@c6 money = 0,@c7 money = 0,@c8 money = 0,@c9 money = 0,@c10 money = 0,@c11 money = 0,@c12 money = 0,@c13 money = 0,@c14 money = 0,@c15 money = 0,@c16 money = 0,@c17 money = 0,@c18 money = 0,@fecha datetime = '',@idfpago int = 0,@idestado int = 0,@complementaria bit = false,@anterior nvarchar(250)= '',@resultado int = 0) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO m130(ejercicio,idcentro,periodo,c1,c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,c13,c14,c15,c16,c17,c18,fecha,idfpago,idestado,complementaria,anterior,resultado) VALUES (@ejercicio,@idcentro,@periodo,@c1,@c2,@c3,@c4,@c5,@c6,@c7,@c8,@c9,@c10,@c11,@c12,@c13,@c14,@c15,@c16,@c17,@c18,@fecha,@idfpago,@idestado,@complementaria,@anterior,@resultado)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoM300 inserts one m300 row. A repeated ejercicio and periodo fails on
            ' PK_m300, and @cp is cut to five characters when the parameter is bound.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoM300(@ejercicio int = 0,@periodo int = 0,@nif nvarchar(50)= '',@apellidos nvarchar(250)='',@nombre nvarchar(250)='',@calle nvarchar(250)='',@direccion nvarchar(250)='',@numerovia nvarchar(4)='',@escalera nvarchar(4)='',@piso nvarchar(4)='',@puerta nvarchar(4)='',@telefono nvarchar(15)='',@cp nvarchar(5)='',@municipio nvarchar(50)='',@provincia nvarchar(50)='',@bi0 money=0 ,@tipo0 float = 0,@cuota0 money = 0,@bi1 money = 0,@tipo1 float=0,@cuota1 money = 0,@bi2 money = 0,@tipo2 float = 0,@cuota2 money = 0,@bi3 money = 0,@tipo3 float = 0,@cuota3 money = 0,@bi4 money = 0,@tipo4 float = 0,@cuota4 money = 0,@bi5 money = 0,@tipo5 float = 0,@cuota5 money = 0,@bi6 money = 0,@tipo6 float = 0,@cuota6 money = 0,@casilla21 money = 0,@casilla22 money = 0,@casilla23 money = 0,@casilla24 money = 0,@casilla25 money = 0,@casilla26 money = 0,@casilla27 money = 0,@casilla28 money = 0,@casilla29 money = 0,@casilla30 money = 0,@casilla31 money = 0,@casilla32 money = 0,@casilla33 money = 0,@casilla34 money = 0,@casilla35 money = 0,@casilla36 money = 0,@casilla37 money = 0,@casilla38 money = 0,@casilla39 money = 0,@casilla40 money = 0,@casilla41 money = 0,@casilla42 money = 0,@casilla43 money = 0,@casilla44 money = 0,@casilla45 money = 0,@casilla46 money = 0,@casilla47 money = 0,@casilla48 money = 0,@casilla49 money = 0,@casilla50 money = 0,@estado int = 0,@codelectronico nvarchar(250) = '',@importedevolucion money = 0,@cccdevolucion char(20) = '',@fpago int = 0,@encuenta nvarchar(20)='',@importeingreso money = 0,@cccingreso nvarchar(50)='',@fecha datetime = '',@cuota18 money = 0,@importecompensar money = 0,@delegacion nvarchar(5)='',@administra nvarchar(5)= '',@codadmini char(5)='',@complementaria bit = false,@bjustificante nvarchar(50)='') WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO m300(ejercicio,periodo,nif,apellidos,nombre,calle,direccion,numerovia,escalera,piso,puerta,telefono,cp,municipio,provincia,bi0,tipo0,cuota0,bi1,tipo1,cuota1,bi2,tipo2,cuota2,bi3,tipo3,cuota3,bi4,tipo4,cuota4,bi5,tipo5,cuota5,bi6,tipo6,cuota6,casilla21,casilla22,casilla23,casilla24,casilla25,casilla26,casilla27,casilla28,casilla29,casilla30,casilla31,casilla32,casilla33,casilla34,casilla35,casilla36,casilla37,casilla38,casilla39,casilla40,casilla41,casilla42,casilla43,casilla44,casilla45,casilla46,casilla47,casilla48,casilla49,casilla50,estado,codelectronico,importedevolucion,cccdevolucion,fpago,encuenta,importeingreso,cccingreso,fecha,cuota18,importecompensar,delegacion,administra,codadmini,complementaria,bjustificante) VALUES(@ejercicio,@periodo,@nif,@apellidos,@nombre,@calle,@direccion,@numerovia,@escalera,@piso,@puerta,@telefono,@cp,@municipio,@provincia,@bi0,@tipo0,@cuota0,@bi1,@tipo1,@cuota1,@bi2,@tipo2,@cuota2,@bi3,@tipo3,@cuota3,@bi4,@tipo4,@cuota4,@bi5,@tipo5,@cuota5,@bi6,@tipo6,@cuota6,@casilla21,@casilla22,@casilla23,@casilla24,@casilla25,@casilla26,@casilla27,@casilla28,@casilla29,@casilla30,@casilla31,@casilla32,@casilla33,@casilla34,@casilla35,@casilla36,@casilla37,@casilla38,@casilla39,@casilla40,@casilla41,@casilla42,@casilla43,@casilla44,@casilla45,@casilla46,@casilla47,@casilla48,@casilla49,@casilla50,@estado,@codelectronico,@importedevolucion,@cccdevolucion,@fpago,@encuenta,@importeingreso,@cccingreso,@fecha,@cuota18,@importecompensar,@delegacion,@administra,@codadmini,@complementaria,@bjustificante) Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoPlanAmortizacion returns the new idcodigo of planamortizacion as its
            ' status. codigo is stored as passed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoPlanAmortizacion(@codigo int = 0,@fecha datetime = '',@codficiente float = 0,@importe money = 0,@deterioro money = 0,@contabilizado bit = false,@acumulado money = 0) WITH ENCRYPTION AS SET NOCOUNT ON Insert INTO planamortizacion (codigo,fecha,codficiente,importe,deterioro,contabilizado,acumulado)  VALUES (@codigo,@fecha,@codficiente,@importe,@deterioro,@contabilizado,@acumulado) RETURN SCOPE_IDENTITY()", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_NuevoRatio inserts one ratios row and returns its IDENTITY value.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoRatio(@descripcion nvarchar(250) = '',@desnumerador nvarchar(250)='',@cuentanumera nvarchar(500)='',@formulanumera nvarchar(250)='',@desdenominador nvarchar(250)='',@cuentadenomina nvarchar(500)='',@formulademonina nvarchar(250)='') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO ratios(descripcion,desnumerador,cuentanumera,formulanumera,desdenominador,cuentadenomina,formulademonina) VALUES(@descripcion,@desnumerador,@cuentanumera,@formulanumera,@desdenominador,@cuentadenomina,@formulademonina) RETURN SCOPE_IDENTITY()", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_ResetSaldoCuenta sets every balance column of one cuentas row to 0, from
            ' monthly and b-suffixed to apertura, regula and cierre. descripcion, observaciones
            ' and the key are kept.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_ResetSaldoCuenta(@idcuenta char(13) = '',@ejercicio int = 0,@tipo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON UPDATE cuentas  SET de1=0,de2=0,de3=0,de4=0,de5=0,de6=0,de7=0,de8=0,de9=0,de10=0,de11=0,de12=0,ha1=0,ha2=0,ha3=0,ha4=0,ha5=0,ha6=0,ha7=0,ha8=0,ha9=0,ha10=0,ha11=0,ha12=0,de1b=0,de2b=0,de3b=0,de4b=0,de5b=0,de6b=0,de7b=0,de8b=0,de9b=0,de10b=0,de11b=0,de12b=0,ha1b=0,ha2b=0,ha3b=0,ha4b=0,ha5b=0,ha6b=0,ha7b=0,ha8b=0,ha9b=0,ha10b=0,ha11b=0,ha12b=0,deapertura=0,haapertura=0,deapertur2=0,haapertur2=0,deregula=0,haregula=0,deregulab=0,haregulab=0,decierre=0,hacierre=0,decierreb=0,hacierreb = 0 WHERE ejercicio = @Ejercicio AND idcuenta=@idcuenta and tipo=@tipo Return ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' @Ultimo is declared before @Ejercicio, so a caller passing arguments by position
            ' must give the OUTPUT first. COUNT(*) returns 0 rather than NULL for a year with no
            ' apuntes.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_TotalApuntes(@Ultimo int = 0 OUTPUT,@Ejercicio int = 0) WITH ENCRYPTION AS SET NOCOUNT ON select @Ultimo = COUNT(*) from asientos WHERE ejercicio=@Ejercicio ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' decimal without precision means decimal(18,0). MAX over no rows gives NULL, so
            ' @Asiento comes back NULL for an empty ejercicio.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_UltAsiento(@Ejercicio int = 0,@Asiento decimal = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON SET @Asiento = (select MAX(asiento) from asientos where ejercicio=@Ejercicio)  ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_UltimoId returns IDENT_CURRENT of the named table as its status. Example:
            ' @Tabla 'amortizacion' after three inserts returns 3. A table without an identity
            ' column, or a wrong name, gives NULL, which SQL Server turns into status 0 with a
            ' warning.
            SqlCom = New SqlCommand("Create PROCEDURE conta_UltimoId(@Tabla nvarchar(50)='') WITH ENCRYPTION	AS SET NOCOUNT ON DECLARE @Ultimonumero numeric SET @Ultimonumero = (select IDENT_CURRENT(@Tabla)) RETURN @Ultimonumero", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' The query has no WHERE, so @Ejercicio, @Centro and @Serie have no effect on the
            ' result. @Ultimo takes idcodigo from a row of amortizacion, with no ORDER BY to
            ' choose which one, and keeps its input value when the table is empty.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_UltimoInmovilizado(@Ejercicio int = 0,@Centro int = 0,@Serie char(4)='',@Ultimo int = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON  select @Ultimo=idcodigo from amortizacion ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' conta_UltNliApunte assigns @Nli from the apuntes of one ejercicio and date. With no
            ' matching apunte, @Nli keeps the value the caller passed.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_UltNliApunte(@Ejercicio int = 0,@fecha datetime = '',@Nli decimal = 0 OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON select @Nli =apunte from asientos where ejercicio=@Ejercicio and fecapunte=@fecha ", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' The lines of the balance-sheet report configurations (Crea.NuevobalanceS), and those of the second one
            ' (Crea.NuevobalanceS2). The procedures return the rows inserted.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[configbs]([descripcion] [nvarchar](250) NOT NULL,[tipo] [int] NOT NULL,[ejercicioplan] [int] NOT NULL,[texto] [nvarchar](250) NOT NULL,[nli] [int] NOT NULL,[valor] [int] NOT NULL,[acumula] [nchar](10) NOT NULL,[cuentas] [nvarchar](1000) NOT NULL,[registro] [int] NOT NULL,[fregistro] [nvarchar](50) NOT NULL)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            Pos += 1
            ' configbs2 has exactly the same columns as configbs. Like configbs, it has no key, so
            ' identical rows can be inserted.
            SqlCom = New SqlCommand("CREATE TABLE [dbo].[configbs2]([descripcion] [nvarchar](250) NOT NULL,[tipo] [int] NOT NULL,[ejercicioplan] [int] NOT NULL,[texto] [nvarchar](250) NOT NULL,[nli] [int] NOT NULL,[valor] [int] NOT NULL,[acumula] [nchar](10) NOT NULL,[cuentas] [nvarchar](1000) NOT NULL,[registro] [int] NOT NULL,[fregistro] [nvarchar](50) NOT NULL)", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            Pos += 1
            ' The procedures are created after configbs and configbs2, so the column names in
            ' their INSERT lists are checked when they are created.
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoConfigBS(@descripcion nvarchar(250) = '',@tipo int = 0,@ejercicioplan int = 0,@texto nvarchar(250) = '',@nli int = 0,@valor int = 0,@acumula nchar(10) = '',@cuentas nvarchar(1000) = '',@registro int = 0,@fregistro nvarchar(50) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO configbs (descripcion,tipo,ejercicioplan,texto,nli,valor,acumula,cuentas,registro,fregistro) VALUES (@descripcion,@tipo,@ejercicioplan,@texto,@nli,@valor,@acumula,@cuentas,@registro,@fregistro) RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            Pos += 1
            SqlCom = New SqlCommand("CREATE PROCEDURE  conta_NuevoConfigBS2(@descripcion nvarchar(250) = '',@tipo int = 0,@ejercicioplan int = 0,@texto nvarchar(250) = '',@nli int = 0,@valor int = 0,@acumula nchar(10) = '',@cuentas nvarchar(1000) = '',@registro int = 0,@fregistro nvarchar(50) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO configbs2 (descripcion,tipo,ejercicioplan,texto,nli,valor,acumula,cuentas,registro,fregistro) VALUES (@descripcion,@tipo,@ejercicioplan,@texto,@nli,@valor,@acumula,@cuentas,@registro,@fregistro) RETURN @@ROWCOUNT", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '---------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Pos += 1
            ' INDEX_OBJECT_ID is the only procedure here without the conta_ prefix. It returns the
            ' table's object_id when that table has an index named @indexName. A missing table or
            ' index leaves @objectId NULL, and SQL Server returns status 0 instead. @tableName may
            ' be schema-qualified, because OBJECT_ID accepts such names.
            SqlCom = New SqlCommand("CREATE PROCEDURE INDEX_OBJECT_ID (@tableName VARCHAR(128),@indexName VARCHAR(128)) WITH ENCRYPTION AS SET NOCOUNT ON BEGIN DECLARE @objectId INT SELECT @objectId = i.object_id FROM sys.indexes i WHERE i.object_id = OBJECT_ID(@tableName) AND i.name = @indexName RETURN @objectId END", SqlConexion)
            SqlCom.ExecuteNonQuery()
            SqlCom = Nothing
            Form1.ProgressBar1.Value = Pos
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------------
            CreaRegistros(Servidor, 43)
            CreaRegistros(Servidor, 44)
            CreaRegistros(Servidor, 49)
            ' On success the connection is closed here. The Finally then sees it Closed and skips
            ' its own Close.
            If SqlConexion.State = ConnectionState.Open Then
                SqlConexion.Close()
            End If
        Catch ex As Exception
            ' Only ex.Message is shown. The bar is still visible at this point, and its Value
            ' tells how many tables and procedures completed before the failure.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            ' Finally runs on both paths. After an exception it closes the connection that the Try
            ' left open, and after success its state test finds it already Closed.
            If SqlConexion IsNot Nothing AndAlso SqlConexion.State = ConnectionState.Open Then SqlConexion.Close()
        End Try
        ' Outside the Try, so the bar is hidden both after success and after a reported error.
        Form1.ProgressBar1.Visible = False
    End Sub
End Class
