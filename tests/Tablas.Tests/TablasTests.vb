Imports Zalrera.Datos

''' <summary>
''' Each test checks databases on the local server after a run of Tablas, through Ejecuta or Lanza,
''' or after a direct call into FrmCreaEntorno or Modifica. Helpers from elsewhere in the assembly
''' give company numbers, connection strings and work folders.
''' </summary>
Public Class TablasTests

    ''' <summary>The tables and procedures of contabilidad, zalrera and SchedulerData that FrmCreaEntorno creates.</summary>
    Private Shared ReadOnly Contabilidad() As String = {"administradores", "amortizacion", "asientos", "conceptos", "configbs", "configbs2", "contador", "cuentas", "departamentos", "divisas", "existencias", "iae", "inventario", "m130", "m300", "planamortizacion", "plancontable", "proyectos", "ratios"}
    ''' <summary>
    ''' Only the tables of zalrera are listed here; its procedures are checked by count instead, 28
    ''' in the first test.
    ''' </summary>
    Private Shared ReadOnly Zalrera() As String = {"accesos", "aviso", "empresas", "errores", "grupos", "quien", "usuarios"}
    ''' <summary>
    ''' Three tables of SchedulerData; the first test expects 4 procedures there.
    ''' </summary>
    Private Shared ReadOnly Agenda() As String = {"Appointments", "AppointmentsResources", "Resources"}

    Private Shared Function Tablas(ByVal Nombres() As String) As String()
        Return Nombres.Select(Function(Nombre) "CREATE TABLE [dbo].[" & Nombre & "](").ToArray()
    End Function

    ''' <summary>
    ''' Only gestion1 is checked against the whole statement list, for tables and procedures alike.
    ''' The other three databases get their table lists checked and their procedures counted, so one
    ''' missing or one extra procedure fails the test.
    ''' </summary>
    <Fact>
    Public Sub LasCuatroBasesDeLaEmpresa1TienenTodoLoQueCreaTablas()
        ' pruebas.sh runs "Tablas 0 ... 1" against the stand-in before the tests.
        Assert.Empty(TablasQueFaltan(Cadena("gestion1"), Gestion()))
        Assert.Empty(ProcedimientosQueFaltan(Cadena("gestion1"), Gestion()))
        Assert.Empty(TablasQueFaltan(Cadena("contabilidad1"), Tablas(Contabilidad)))
        Assert.Equal(82, Procedimientos(Cadena("contabilidad1")).Count)
        Assert.Empty(TablasQueFaltan(Cadena("zalrera"), Tablas(Zalrera)))
        Assert.Equal(28, Procedimientos(Cadena("zalrera")).Count)
        Assert.Empty(TablasQueFaltan(Cadena("SchedulerData"), Tablas(Agenda)))
        Assert.Equal(4, Procedimientos(Cadena("SchedulerData")).Count)
    End Sub

    <Fact>
    Public Sub LaAccion0CreaLasBasesDeUnaEmpresaNuevaYTermina()
        ' A new company number, so none of its databases exist before Tablas runs.
        Dim Empresa As Integer = NuevaEmpresa()
        Dim Trabajo As String = Carpeta()

        ' Action 0 has to end with exit code 0 before anything is read. The work folder is passed
        ' with a trailing slash. The action 1 run below puts "otro" in the third place, where this
        ' run has localhost.
        Assert.Equal(0, Ejecuta(Trabajo, "0", "x", "localhost", "2026", Empresa.ToString(), Trabajo & "/"))

        Dim Gestion As String = Cadena("gestion" & Empresa)
        Dim Conta As String = Cadena("contabilidad" & Empresa)
        Assert.Empty(TablasQueFaltan(Gestion, Comun.Gestion()))
        Assert.Empty(ProcedimientosQueFaltan(Gestion, Comun.Gestion()))
        Assert.Empty(TablasQueFaltan(Conta, Tablas(Contabilidad)))
        Assert.Equal(82, Procedimientos(Conta).Count)
        ' The initial rows go in once although FrmCreaEntorno asks for them twice.
        Assert.Equal(1, CInt(Escalar(Conta, "SELECT COUNT(*) FROM plancontable WHERE idcuenta = @p0", "43")))
        ' Trim allows for a padded text column; the title of account 43 must be "Clientes".
        Assert.Equal("Clientes", CStr(Escalar(Conta, "SELECT titulo FROM plancontable WHERE idcuenta = @p0", "43")).Trim())
        ' Exact counts, 3 ratios and 1 currency, so a second insert of the initial rows would show
        ' here too.
        Assert.Equal(3, CInt(Escalar(Conta, "SELECT COUNT(*) FROM ratios")))
        Assert.Equal(1, CInt(Escalar(Conta, "SELECT COUNT(*) FROM divisas")))
    End Sub

    <Fact>
    Public Sub LaAccion1CreaLoQueFaltaReponeLosProcedimientosYConservaLasFilas()
        Dim Empresa As Integer = NuevaEmpresa()
        Dim Trabajo As String = Carpeta()
        Dim Gestion As String = Cadena("gestion" & Empresa)
        Dim Conta As String = Cadena("contabilidad" & Empresa)
        ' Both databases are created empty through master, so action 1 meets databases that
        ' already exist.
        Escalar(Cadena("master"), "CREATE DATABASE [gestion" & Empresa & "]")
        Escalar(Cadena("master"), "CREATE DATABASE [contabilidad" & Empresa & "]")
        ' A table with a row, and a procedure of an older version.
        Escalar(Gestion, Comun.Gestion().First(Function(Sentencia) Sentencia.StartsWith("CREATE TABLE [dbo].[iva](")))
        Escalar(Gestion, "INSERT INTO iva (idiva, descripcion) VALUES (@p0, @p1)", 7, "Siete")
        Escalar(Gestion, "CREATE PROCEDURE gestion_UltimoId(@Tabla nvarchar(50)='') WITH ENCRYPTION AS SET NOCOUNT ON RETURN 7")
        ' The program's settings file, as the program writes it: the values encrypted with Tablas' key.
        Dim Programa As String = IO.Path.Combine(Trabajo, "Gestion.exe")
        ' The file is created first. It is then opened with True, and the ArchivoXml tests show
        ' that with True each Actualiza is on disk at once, so no Dispose is needed.
        Call New ArchivoXml().CreaFichero(Programa & ".config", 0)
        Dim Archivo As New ArchivoXml(Programa & ".config", True)
        ' Every value is stored encrypted with the same key and the argument 1 that the program's
        ' reader is given.
        Archivo.Actualiza("Servidor", Archivo.Encripta("localhost", "CLAVE_CIFRADO", 1))
        Archivo.Actualiza("Base de datos", Archivo.Encripta("zalrera", "CLAVE_CIFRADO", 1))
        Archivo.Actualiza("Base de datosG", Archivo.Encripta("gestion" & Empresa, "CLAVE_CIFRADO", 1))
        Archivo.Actualiza("Base de datosC", Archivo.Encripta("contabilidad" & Empresa, "CLAVE_CIFRADO", 1))

        ' Action 1 gets the path whose .config was written above, where action 0 got "x".
        Assert.Equal(0, Ejecuta(Trabajo, "1", Programa, "otro", "2026", Empresa.ToString(), Trabajo & "/"))

        Assert.Empty(TablasQueFaltan(Gestion, Comun.Gestion()))
        Assert.Empty(ProcedimientosQueFaltan(Gestion, Comun.Gestion()))
        Assert.Equal("Siete", CStr(Escalar(Gestion, "SELECT descripcion FROM iva WHERE idiva = @p0", 7)))
        ' The first row of marca, so the replaced procedure must give 1 as the last id.
        Escalar(Gestion, "INSERT INTO marca (descripcion, visible) VALUES (@p0, @p1)", "Una", True)
        Assert.Equal(1, UltimoId(Gestion, "marca"))
        Assert.Empty(TablasQueFaltan(Conta, Tablas(Contabilidad)))
        Assert.Equal(82, Procedimientos(Conta).Count)
        ' Account 57 exactly once: the rows were added and not doubled.
        Assert.Equal(1, CInt(Escalar(Conta, "SELECT COUNT(*) FROM plancontable WHERE idcuenta = @p0", "57")))
    End Sub

    ''' <summary>
    ''' Calls gestion_UltimoId as a stored procedure. It gives its result through RETURN, not a
    ''' result set, so it is read from a parameter with direction ReturnValue, and ExecuteNonQuery
    ''' is enough to fill it.
    ''' </summary>
    Private Shared Function UltimoId(ByVal Conexion As String, ByVal Tabla As String) As Integer
        Using cn As New SqlClient.SqlConnection(Conexion)
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("dbo.gestion_UltimoId", cn) With {.CommandType = CommandType.StoredProcedure}
            cmd.Parameters.AddWithValue("@Tabla", Tabla)
            cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int).Direction = ParameterDirection.ReturnValue
            cmd.ExecuteNonQuery()
            Return CInt(cmd.Parameters("@RETURN_VALUE").Value)
        End Using
    End Function

    ''' <summary>
    ''' A menu option with no row in accesos for user 5, program 6 and "Ventas" must get a row with
    ''' the visible value that was asked for.
    ''' </summary>
    <Fact>
    Public Sub UnaOpcionDeMenuSinFilaGuardaElAccesoPedido()
        ' The zalrera objects, made in a new company's database as CreaTablasZalreRa makes them in zalrera.
        Dim Empresa As Integer = NuevaEmpresa()
        Dim Base As String = Cadena("gestion" & Empresa)
        Escalar(Cadena("master"), "CREATE DATABASE [gestion" & Empresa & "]")
        ' CreaTablasZalreRa writes zalrera.txt in the current folder. Running it in a fresh
        ' folder, and restoring the old one in Finally even on failure, keeps that file out of the
        ' folder the other tests share.
        Dim Antes As String = IO.Directory.GetCurrentDirectory()
        IO.Directory.SetCurrentDirectory(Carpeta())
        Try
            Using Entorno As New FrmCreaEntorno("localhost", 2026, 1, "")
                Entorno.CreaTablasZalreRa(Base)
            End Using
        Finally
            IO.Directory.SetCurrentDirectory(Antes)
        End Try

        ' No row exists yet, so this call has to insert one rather than update.
        Call New Modifica().ActualizaAccesoMenu(Base, 5, 6, "Ventas", True)

        Assert.True(CBool(Escalar(Base, "SELECT visible FROM accesos WHERE idusuario = @p0 AND aplicacion = @p1 AND opcion = @p2", 5, 6, "Ventas")))
    End Sub

    ''' <summary>
    ''' Runs once for contabilidad and once for gestion, each with the first table its method
    ''' creates.
    ''' </summary>
    <Theory>
    <InlineData("contabilidad", "administradores", "CreaTablasContabilidad")>
    <InlineData("gestion", "acabado", "CreaTablasGestion")>
    Public Sub UnFalloAlCrearLasTablasSeAvisa(BaseDatos As String, PrimeraTabla As String, Metodo As String)
        ' Its first table is there already, so the first CREATE TABLE fails.
        Dim Empresa As Integer = NuevaEmpresa()
        Dim Base As String = Cadena(BaseDatos & Empresa)
        Escalar(Cadena("master"), "CREATE DATABASE [" & BaseDatos & Empresa & "]")
        ' A one-column table under the same name makes the method's first CREATE TABLE fail.
        Escalar(Base, "CREATE TABLE " & PrimeraTabla & " (id int)")
        Dim Avisado As Boolean = False
        ' The message box is modal: a timer of this thread closes it once it shows.
        Using Reloj As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
            ' The handler runs on this thread inside the message box's modal loop. Any open form
            ' that is neither FrmCreaEntorno nor Form1 counts as the warning, and closing it lets
            ' the blocked call return.
            AddHandler Reloj.Tick, Sub()
                                       For Each Caja As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) Not TypeOf f Is FrmCreaEntorno AndAlso Not TypeOf f Is Form1).ToList()
                                           Avisado = True
                                           Caja.Close()
                                       Next
                                   End Sub
            Using Entorno As New FrmCreaEntorno("localhost", 2026, 1, "")
                ' CallByName picks CreaTablasContabilidad or CreaTablasGestion from the InlineData
                ' by name.
                CallByName(Entorno, Metodo, CallType.Method, Base)
            End Using
        End Using

        ' Avisado stays False if no box was shown during the call.
        Assert.True(Avisado, "el fallo no se avisa")
    End Sub

    ''' <summary>
    ''' Round trip with the key used in the settings file. A wrong key, or an empty one, must raise
    ''' CryptographicException rather than return text.
    ''' </summary>
    <Fact>
    Public Sub LaClaveDeTablasEncriptaYDesencripta()
        Dim Archivo As New ArchivoXml()
        Dim Cifrado As String = Archivo.Encripta("localhost", "CLAVE_CIFRADO", 1)

        Assert.Equal("localhost", Archivo.Desencripta(Cifrado, "CLAVE_CIFRADO", 1))
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() Archivo.Desencripta(Cifrado, "OTRA_CLAVE", 1))
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() Archivo.Encripta("localhost", "", 1))
    End Sub

    ''' <summary>
    ''' Tablas is started with no arguments on its own display, and the notice it shows is pressed
    ''' through that display.
    ''' </summary>
    <Fact>
    Public Sub SinArgumentosAvisaYNoCreaNada()
        Dim Trabajo As String = Carpeta()
        Using Pantalla As New PantallaPropia()
            Using Programa As Process = Lanza(Trabajo, Pantalla.Nombre)
                Dim Aceptar As Point? = Pantalla.Busca("OK", 60)
                Assert.True(Aceptar.HasValue, "no se ve el aviso")
                ' The box can be found before it is mapped at its place, and that press is lost: press it again while it is there.
                Dim Caja As IntPtr = Pantalla.Ventana
                Dim Reloj As Stopwatch = Stopwatch.StartNew()
                Do
                    Pantalla.Pulsa(New Point(Aceptar.Value.X + 10, Aceptar.Value.Y + 10))
                    ' If the program ends within 3000 ms, Aceptar becomes Nothing and the loop
                    ' stops; otherwise the button is looked for again.
                    Aceptar = If(Programa.WaitForExit(3000), Nothing, Pantalla.Busca("OK", 1))
                Loop While Aceptar.HasValue AndAlso Pantalla.Ventana = Caja AndAlso Reloj.ElapsedMilliseconds < 120000
                ' Waits only for what is left of the 120000 ms. Math.Max keeps the wait at 0 or
                ' more once that time has been used up.
                Assert.True(Programa.WaitForExit(CInt(Math.Max(0, 120000 - Reloj.ElapsedMilliseconds))), "Tablas no termina")
                Assert.Equal(0, Programa.ExitCode)
            End Using
        End Using
        ' Only the creation of zalrera writes zalrera.txt in the working folder.
        Assert.Empty(IO.Directory.GetFiles(Trabajo))
    End Sub
End Class
