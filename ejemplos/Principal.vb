Imports System.Globalization
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Threading

''' <summary>
''' One short example a part: it does what the part's host program does (creates the control or
''' form, sets the connection and the keys, shows it) and writes each event the part raises to the
''' console. Started as
'''     Ejemplos.exe PARTE [SERVIDOR] [EMPRESA] [arguments of the part]
''' SERVIDOR is localhost and EMPRESA 1 unless given: the databases are gestion&lt;EMPRESA&gt; and
''' contabilidad&lt;EMPRESA&gt; on SERVIDOR. With EJEMPLO_SEGUNDOS=N in the environment the example
''' closes its windows after N seconds and ends.
''' </summary>
Module Principal
    Public Servidor As String = "localhost"
    Public Empresa As String = "1"
    Private Argumentos As String() = {}

    Function Main(ByVal args() As String) As Integer
        Dim Ejemplos As New Dictionary(Of String, Func(Of Form))(StringComparer.OrdinalIgnoreCase) From {
            {"ArticulosTPV", AddressOf EjemploArticulosTPV.Crea},
            {"BotonesTPV", AddressOf EjemploBotonesTPV.Crea},
            {"FACTURACSTD", AddressOf EjemploFACTURACSTD.Crea},
            {"FacturaSTDTPV", AddressOf EjemploFacturaSTDTPV.Crea},
            {"GPieDocumento", AddressOf EjemploGPieDocumento.Crea},
            {"GDatosDireccion", AddressOf EjemploGDatosDireccion.Crea},
            {"InventarioSTD", AddressOf EjemploInventarioSTD.Crea},
            {"GLineasTPV", AddressOf EjemploGLineasTPV.Crea},
            {"CodBarras", AddressOf EjemploCodBarras.Crea},
            {"gestionrma", AddressOf EjemploGestionRMA.Crea},
            {"LineasTPVSTD", AddressOf EjemploLineasTPVSTD.Crea},
            {"PedidoCTPV", AddressOf EjemploPedidoCTPV.Crea},
            {"Zalrera", AddressOf EjemploZalrera.Crea}}
        If args.Length = 0 OrElse Not Ejemplos.ContainsKey(args(0)) Then
            Console.WriteLine("Ejemplos.exe PARTE [SERVIDOR] [EMPRESA] [...]   PARTE: " & String.Join(", ", Ejemplos.Keys))
            Return 1
        End If
        If args.Length > 1 Then Servidor = args(1)
        If args.Length > 2 Then Empresa = args(2)
        Argumentos = args.Skip(3).ToArray()
        ' The till is Spanish: the parts read and write dates and amounts as es-ES text.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")

        Dim Ventana As Form = Ejemplos(args(0))()
        Ventana.Text = "Ejemplo " & args(0)
        Dim Segundos As String = Environment.GetEnvironmentVariable("EJEMPLO_SEGUNDOS")
        If Not String.IsNullOrEmpty(Segundos) Then
            Dim Reloj As New Windows.Forms.Timer With {.Interval = CInt(Segundos) * 1000}
            ' The first tick closes the windows; a second one ends a run that a message box of the part holds.
            AddHandler Reloj.Tick, Sub()
                                       If Reloj.Tag IsNot Nothing Then Environment.Exit(0)
                                       Reloj.Tag = True
                                       Application.Exit()
                                   End Sub
            Reloj.Start()
        End If
        Application.Run(Ventana)
        Return 0
    End Function

    ''' <summary>The connection string of database Base (gestion, contabilidad) of the company.</summary>
    Public Function Conexion(ByVal Base As String) As String
        Return "Data Source=" & Servidor & ";Initial Catalog=" & Base & Empresa & ";Integrated Security=True"
    End Function

    ''' <summary>The part's argument N (0 is the first after EMPRESA), or Defecto when not given.</summary>
    Public Function Argumento(ByVal N As Integer, ByVal Defecto As String) As String
        Return If(N < Argumentos.Length, Argumentos(N), Defecto)
    End Function

    ''' <summary>A window the size of the control, with the control on it.</summary>
    Public Function Ventana(ByVal Control As Control) As Form
        Dim Formulario As New Form With {.ClientSize = Control.Size}
        Control.Dock = DockStyle.Fill
        Formulario.Controls.Add(Control)
        Return Formulario
    End Function

    ''' <summary>
    ''' Writes each event of Objeto declared by the part (not by the .NET Framework) to the console
    ''' as it is raised: "Evento Nombre(argumentos)".
    ''' </summary>
    Public Sub Escucha(ByVal Objeto As Object)
        For Each Evento As EventInfo In Objeto.GetType().GetEvents()
            If Evento.DeclaringType.Assembly.GlobalAssemblyCache Then Continue For
            Dim Parametros = Evento.EventHandlerType.GetMethod("Invoke").GetParameters().Select(Function(p) Expression.Parameter(p.ParameterType, p.Name)).ToArray()
            Dim Valores = Expression.NewArrayInit(GetType(Object), Parametros.Select(Function(p) Expression.Convert(p, GetType(Object))))
            Dim Cuerpo = Expression.Call(GetType(Principal).GetMethod("Escribe"), Expression.Constant(Evento.Name), Valores)
            Evento.AddEventHandler(Objeto, Expression.Lambda(Evento.EventHandlerType, Cuerpo, Parametros).Compile())
        Next
    End Sub

    Public Sub Escribe(ByVal Nombre As String, ByVal Valores() As Object)
        Console.WriteLine("Evento " & Nombre & "(" & String.Join(", ", Valores) & ")")
    End Sub
End Module
