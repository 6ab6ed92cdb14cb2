Imports System.Reflection
Imports CodBarras
Imports Telerik.WinControls.UI

''' <summary>
''' The jobs of the barcode control (CodBarras) against gestion1 on the SQL Server stand-in: the control
''' sits on a shown form, as its host puts it, and is driven through its code box, buttons, grid and
''' message boxes. Each test has its own articles and codes, and clears them first.
''' </summary>
Public Class CodBarrasTests
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"

    <Fact>
    Public Sub LosCodigosDeUnArticuloSeListan()
        Codigos("CB8A", "8400000080011", "8400000080012")
        Codigos("CB8A-OTRO", "8400000080013")

        Using Control As UserControl1 = Abre("CB8A")
            Dim Lista As RadGridView = Busca(Of RadGridView)(Control, "CodEANRadGridView")
            Assert.Equal(2, Lista.Rows.Count())
            Assert.Equal("8400000080011", CStr(Lista.Rows(0).Cells(3).Value))
            Assert.Equal("8400000080012", CStr(Lista.Rows(1).Cells(3).Value))
            Assert.True(Busca(Of Button)(Control, "BorrarRadButton").Visible)
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnArticuloSinCodigosNoOfreceBorrar()
        Codigos("CB8B")

        Using Control As UserControl1 = Abre("CB8B")
            Assert.Equal(0, Busca(Of RadGridView)(Control, "CodEANRadGridView").Rows.Count())
            Assert.False(Busca(Of Button)(Control, "BorrarRadButton").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoNuevoSeAnadeAlArticulo()
        Codigos("CB8C", "8400000080031")
        Libre("8400000080032")

        Using Control As UserControl1 = Abre("CB8C")
            Using Cajas As New Mensajes()
                Busca(Of Control)(Control, "txtean").Text = " 8400000080032 "
                Busca(Of Button)(Control, "GBotonOk").PerformClick()
                Assert.Empty(Cajas.Textos)
            End Using

            Assert.Equal("CB8C", CStr(Sql("SELECT idarticulo FROM codbarras WHERE ean = '8400000080032'")))
            Assert.Equal(2, Busca(Of RadGridView)(Control, "CodEANRadGridView").Rows.Count())
            Assert.Equal("", Busca(Of Control)(Control, "txtean").Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoDeOtroArticuloPasaAEsteYEseGuardaLosDemas()
        Codigos("CB8D")
        Codigos("CB8D-OTRO", "8400000080041", "8400000080042")

        Using Control As UserControl1 = Abre("CB8D")
            Using Cajas As New Mensajes(DialogResult.OK, DialogResult.Yes)
                Busca(Of Control)(Control, "txtean").Text = "8400000080041"
                Busca(Of Button)(Control, "GBotonOk").PerformClick()
                Assert.Equal({"ya existe este código CB8D-OTRO", "Desea borrarlo de la referencia CB8D-OTRO"}, Cajas.Textos.ToArray())
            End Using

            Assert.Equal("CB8D", CStr(Sql("SELECT idarticulo FROM codbarras WHERE ean = '8400000080041'")))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idarticulo = 'CB8D-OTRO'")))
            Assert.Equal(1, Busca(Of RadGridView)(Control, "CodEANRadGridView").Rows.Count())
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoDeOtroArticuloSeQuedaSiNoSeQuiereBorrar()
        Codigos("CB8E")
        Codigos("CB8E-OTRO", "8400000080051")

        Using Control As UserControl1 = Abre("CB8E")
            Using Cajas As New Mensajes(DialogResult.OK, DialogResult.No)
                Busca(Of Control)(Control, "txtean").Text = "8400000080051"
                Busca(Of Button)(Control, "GBotonOk").PerformClick()
                Assert.Equal(2, Cajas.Textos.Count)
            End Using

            Assert.Equal("CB8E-OTRO", CStr(Sql("SELECT idarticulo FROM codbarras WHERE ean = '8400000080051'")))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idarticulo = 'CB8E'")))
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoVacioNoSeAnade()
        Codigos("CB8F")

        Using Control As UserControl1 = Abre("CB8F")
            Using Cajas As New Mensajes(DialogResult.OK)
                Busca(Of Control)(Control, "txtean").Text = "   "
                Busca(Of Button)(Control, "GBotonOk").PerformClick()
                Assert.Equal({"No se ha introducido un codigo valido"}, Cajas.Textos.ToArray())
            End Using

            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idarticulo = 'CB8F'")))
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoPulsadoSeBorra()
        Codigos("CB8G", "8400000080071", "8400000080072")

        Using Control As UserControl1 = Abre("CB8G")
            PulsaFila(Busca(Of RadGridView)(Control, "CodEANRadGridView"), 1)
            Assert.Equal(3S, Control.Estado)
            Assert.Equal("8400000080072", Busca(Of Control)(Control, "txtean").Text)

            Using Cajas As New Mensajes(DialogResult.Yes)
                Busca(Of Button)(Control, "BorrarRadButton").PerformClick()
                Assert.Equal({"Está seguro de borrar la linea"}, Cajas.Textos.ToArray())
            End Using

            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE ean = '8400000080072'")))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idarticulo = 'CB8G'")))
            Assert.Equal(1, Busca(Of RadGridView)(Control, "CodEANRadGridView").Rows.Count())
        End Using
    End Sub

    <Fact>
    Public Sub UnCodigoPulsadoConNumeroMayorQue32767SeBorra()
        Codigos("CB8I", "8400000080091")
        Libre("8400000080092")
        ' A code whose idcodigo is past 32767; the identity is then put back where it was.
        Sql("SET IDENTITY_INSERT codbarras ON INSERT INTO codbarras (idcodigo, idarticulo, ean, fecha) VALUES (40000, 'CB8I', '8400000080092', @p0) " &
            "SET IDENTITY_INSERT codbarras OFF DBCC CHECKIDENT ('codbarras', RESEED, @p1)", New Date(2026, 1, 2), Sql("SELECT IDENT_CURRENT('codbarras')"))

        Using Control As UserControl1 = Abre("CB8I")
            PulsaFila(Busca(Of RadGridView)(Control, "CodEANRadGridView"), 0)
            PulsaFila(Busca(Of RadGridView)(Control, "CodEANRadGridView"), 1)
            Using Cajas As New Mensajes(DialogResult.Yes)
                Busca(Of Button)(Control, "BorrarRadButton").PerformClick()
            End Using

            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idcodigo = 40000")))
            Assert.Equal("8400000080091", CStr(Sql("SELECT ean FROM codbarras WHERE idarticulo = 'CB8I'")))
        End Using
    End Sub

    <Fact>
    Public Sub BorrarSinFilaPulsadaAvisaDelError()
        Codigos("CB8H", "8400000080081")

        Using Control As UserControl1 = Abre("CB8H")
            Using Cajas As New Mensajes(DialogResult.Yes, DialogResult.OK)
                Busca(Of Button)(Control, "BorrarRadButton").PerformClick()
                Assert.Equal({"Está seguro de borrar la linea", "Se ha producido un error, al borrar la linea"}, Cajas.Textos.ToArray())
            End Using

            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM codbarras WHERE idarticulo = 'CB8H'")))
        End Using
    End Sub

    ' Article Articulo holds exactly the codes Eans (each taken from whoever held it).
    Private Shared Sub Codigos(Articulo As String, ParamArray Eans() As String)
        Sql("DELETE FROM codbarras WHERE idarticulo = @p0", Articulo)
        For Each Ean As String In Eans
            Libre(Ean)
            Sql("INSERT INTO codbarras (idarticulo, ean, fecha) VALUES (@p0, @p1, @p2)", Articulo, Ean, New Date(2026, 1, 2))
        Next
    End Sub

    ' No article holds Ean.
    Private Shared Sub Libre(Ean As String)
        Sql("DELETE FROM codbarras WHERE ean = @p0", Ean)
    End Sub

    ' The control on a shown form, pointed at gestion1 and at article Articulo, with its codes
    ' listed (what the host does). Disposing the control closes the form.
    Private Shared Function Abre(Articulo As String) As UserControl1
        Dim Formulario As New Form()
        Dim Control As New UserControl1()
        Control.CadenaConexion = Gestion
        Control.Articulo = Articulo
        Formulario.Controls.Add(Control)
        AddHandler Control.Disposed, Sub() Formulario.Dispose()
        Formulario.Show()
        Control.Inicia()
        Return Control
    End Function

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

    ' A click on a row of a grid, as the user's click reaches the grid.
    Private Shared Sub PulsaFila(Grid As DataGridView, Fila As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(2, Fila)})
    End Sub
End Class

''' <summary>
''' Answers, from the thread's own message loop, each message box that the code under test opens,
''' with the given answers in turn, and keeps the text of each.
''' </summary>
Public Class Mensajes
    Implements IDisposable
    Public ReadOnly Textos As New List(Of String)
    Private ReadOnly Respuestas As Queue(Of DialogResult)
    Private WithEvents Reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray Respuestas() As DialogResult)
        Me.Respuestas = New Queue(Of DialogResult)(Respuestas)
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
        For Each Abierto As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Abierto.Modal Then
                ' Mono's message box keeps its text in the field msgbox_text.
                Dim Campo As FieldInfo = Abierto.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Textos.Add(If(Campo Is Nothing, Abierto.Text, CStr(Campo.GetValue(Abierto))))
                Abierto.DialogResult = If(Respuestas.Count > 0, Respuestas.Dequeue(), DialogResult.Cancel)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
    End Sub
End Class
