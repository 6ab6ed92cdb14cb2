Imports System.Data.SqlClient
Imports System.Reflection
Imports GLineasTPV

''' <summary>
''' The jobs of the ticket-lines control (GLineasTPV) against gestion1 on the SQL Server stand-in: the host
''' sets the document and the connections, the control loads that ticket's lines into its grid, and
''' the article box shows its hint and answers F1. The control sits on a shown form, as its host puts
''' it. The rows are the test's own (its year and centre).
''' </summary>
Public Class LineasTPVTests
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    Private Const Ejercicio As Short = 2907
    Private Const Centro As Integer = 7

    <Fact>
    Public Sub AlCargarseMuestraLasLineasDelTicketDelAnfitrion()
        Sql("DELETE FROM tickets2 WHERE ejercicio = @p0 AND idcentro = @p1", Ejercicio, Centro)
        Linea(1, 2, "T07B", 2.5D)
        Linea(1, 1, "T07A", 1.25D)
        Linea(2, 1, "T07C", 9D)

        Using Lineas As LineasTPV = Abre(1)
            ' Only ticket 1, in line order.
            Dim Grid As DataGridView = Busca(Of DataGridView)(Lineas, "RadGridView1")
            Assert.Equal({"T07A", "T07B"}, Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(f) CStr(f.Cells("idarticulo").Value)).ToArray())
            Assert.Equal(2.5D, CDec(Grid.Rows(1).Cells("precio").Value))
            Assert.Equal("0", Busca(Of TextBox)(Lineas, "UnidadesRadTextBox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub LaCadenaDeConexionLlegaAlAdaptadorDeLasLineas()
        Using Lineas As LineasTPV = Abre(0)
            Dim Avisos As New List(Of String)
            AddHandler Lineas.ActualizaCadena, Sub(Cadena As String) Avisos.Add(Cadena)
            Dim Otra As String = "Server=localhost; database=gestion1; integrated security=yes"

            Lineas.CadenaConexion = Otra
            Assert.Equal({Otra}, Avisos.ToArray())
            Assert.Equal(Otra, Conexion(Lineas).ConnectionString)
            Assert.Equal(Otra, Ajustes().ConexionGestion)

            ' A blank string is kept by the property, but the adapter and the setting stay as they were.
            Lineas.CadenaConexion = "  "
            Assert.Equal("  ", Lineas.CadenaConexion)
            Assert.Equal({Otra}, Avisos.ToArray())
            Assert.Equal(Otra, Conexion(Lineas).ConnectionString)
            Assert.Equal(Otra, Ajustes().ConexionGestion)
        End Using
    End Sub

    <Fact>
    Public Sub LaCadenaDeContabilidadSeGuardaSinAvisar()
        Using Lineas As LineasTPV = Abre(0)
            Dim Avisos As Integer = 0
            AddHandler Lineas.ActualizaCadena, Sub(Cadena As String) Avisos += 1
            Dim Contabilidad As String = "Data Source=localhost;Initial Catalog=contabilidad1;Integrated Security=True"

            Lineas.CadenaConexionContabilidad = Contabilidad
            Assert.Equal(Contabilidad, Lineas.CadenaConexionContabilidad)
            Assert.Equal(Contabilidad, Ajustes().ConexionContabilidad)
            Assert.Equal(0, Avisos)
            Assert.Equal(Gestion, Conexion(Lineas).ConnectionString)

            Lineas.CadenaConexionContabilidad = ""
            Assert.Equal(Contabilidad, Ajustes().ConexionContabilidad)
        End Using
    End Sub

    <Fact>
    Public Sub ElArticuloEsLoQueDiceLaCaja()
        Using Lineas As LineasTPV = Abre(0)
            Dim Caja As TextBox = Busca(Of TextBox)(Lineas, "GTexboxArticulo")
            Lineas.CodigoArticulo = "T07D"
            Assert.Equal("T07D", Caja.Text)
            Caja.Text = "T07E"
            Assert.Equal("T07E", Lineas.CodigoArticulo)
        End Using
    End Sub

    <Fact>
    Public Sub LaCajaDelArticuloMuestraLaAyudaMientrasTieneElFoco()
        Using Lineas As LineasTPV = Abre(0)
            Dim Ayuda As Label = Busca(Of Label)(Lineas, "AyudaLabel")
            Busca(Of TextBox)(Lineas, "GTexboxArticulo").Focus()
            Application.DoEvents()
            Assert.Equal("Pulse F1 para obtener ayuda", Ayuda.Text)

            Busca(Of TextBox)(Lineas, "GTextBoxNumericoPrecio").Focus()
            Application.DoEvents()
            Assert.Equal("", Ayuda.Text)
        End Using
    End Sub

    <Fact>
    Public Sub F1EnLaCajaDelArticuloAbreUnAviso()
        Using Lineas As LineasTPV = Abre(0)
            Dim Caja As TextBox = Busca(Of TextBox)(Lineas, "GTexboxArticulo")
            Dim Avisos As Integer = 0
            Using Reloj As New Timer() With {.Interval = 50}
                AddHandler Reloj.Tick,
                    Sub()
                        For Each Abierto As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                            Avisos += 1
                            Abierto.Close()
                        Next
                    End Sub
                Reloj.Start()

                Llama(Caja, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal(0, Avisos)
                Llama(Caja, "OnKeyDown", New KeyEventArgs(Keys.F1))
                Assert.Equal(1, Avisos)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElDisenadorNoEscribeEnElAnfitrionElEjercicioEnCurso()
        Using Lineas As New LineasTPV()
            ' What the designer asks before it writes a property into the host form's code.
            Dim Propiedad As System.ComponentModel.PropertyDescriptor = System.ComponentModel.TypeDescriptor.GetProperties(Lineas)("Ejercicio")
            Assert.Equal(CShort(Date.Now.Year), Lineas.Ejercicio)
            Assert.False(Propiedad.ShouldSerializeValue(Lineas))
            Lineas.Ejercicio = Ejercicio
            Assert.True(Propiedad.ShouldSerializeValue(Lineas))
        End Using
    End Sub

    ' The control on a shown form, with the document and connection its host sets.
    Private Shared Function Abre(Numero As Integer) As LineasTPV
        Dim Formulario As New Form()
        Dim Lineas As New LineasTPV()
        Lineas.CadenaConexion = Gestion
        Lineas.Ejercicio = Ejercicio
        Lineas.Centro = Centro
        Lineas.Serie = "T07"
        Lineas.Numero = Numero
        Formulario.Controls.Add(Lineas)
        AddHandler Lineas.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        Application.DoEvents()
        Return Lineas
    End Function

    Private Shared Sub Linea(Numero As Integer, Nli As Integer, Articulo As String, Precio As Decimal)
        Sql("INSERT INTO tickets2 (ejercicio, idcentro, serie, numero, nli, idarticulo, descripcion, canservida, precio) VALUES (@p0, @p1, 'T07', @p2, @p3, @p4, @p5, 1, @p6)", Ejercicio, Centro, Numero, Nli, Articulo, "Linea " & Articulo, Precio)
    End Sub

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Busca(Of T As Control)(Padre As Control, Nombre As String) As T
        Return CType(Padre.Controls.Find(Nombre, True)(0), T)
    End Function

    ' The connection of the control's lines adapter (a Friend member, as the designer makes it).
    Private Shared Function Conexion(Lineas As LineasTPV) As SqlConnection
        Dim Adaptador As Object = GetType(LineasTPV).GetProperty("Tickets2TableAdapter", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Lineas)
        Return CType(Adaptador.GetType().GetProperty("Connection", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Adaptador), SqlConnection)
    End Function

    ' The part's My.Settings (a Friend class).
    Private Shared Function Ajustes() As Object
        Return GetType(LineasTPV).Assembly.GetType("GLineasTPV.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ' Raises a control's event as the user's key does, through its protected On method.
    Private Shared Sub Llama(Control As Control, Metodo As String, Argumentos As EventArgs)
        Control.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Argumentos.GetType()}, Nothing).Invoke(Control, New Object() {Argumentos})
    End Sub
End Class
