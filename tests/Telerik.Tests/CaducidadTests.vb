Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports LineasTPVSTD
Imports Telerik.WinControls.UI

''' <summary>
''' The expiry batches of an article (LineasTPVSTD's FrmCaducidad) in its Telerik grid, against gestion1 on the
''' SQL Server stand-in: the form is opened as the till's host opens it, after the ticket control
''' has been given the connection, and is driven through its grid. Each test has its own article.
''' </summary>
Public Class CaducidadTests
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
    End Sub

    <Fact>
    Public Sub LosLotesSeVenEnSusColumnasYElDeEsteMesSeMarca()
        Dim Hoy As Date = Date.Today
        Articulo("TK04A")
        Lote("TK04A", "L1", Hoy.AddYears(-1), 5)
        Lote("TK04A", "L2", Hoy, 6)
        Lote("TK04A", "L3", Hoy.AddYears(1), 7)

        Using Caducidad As FrmCaducidad = Abre("TK04A", 1)
            Dim Grid As RadGridView = Busca(Of RadGridView)(Caducidad, "CaducidadRadGridView")

            ' The designer's columns, the key hidden; the batches in date order.
            Assert.Equal({"Fecha", "Stock", "Lote", "Marca", "Eliminar"}, Grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).ToArray())
            Assert.Equal(3, Grid.Rows.Count())
            Assert.Equal("L2", CStr(Grid.Rows(1).Cells(3).Value))
            Assert.Equal(6.0, CDbl(Grid.Rows(1).Cells(2).Value))
            Assert.Equal(Hoy.ToString("dd/MM/yyyy"), CStr(Grid(1, 1).FormattedValue))
            Assert.IsAssignableFrom(Of Image)(Grid(5, 1).FormattedValue)

            ' Only the batch that expires this month and year is drawn orange, and its row selected.
            Using Dibujo As New Bitmap(Grid.Width, Grid.Height)
                Grid.DrawToBitmap(Dibujo, New Rectangle(0, 0, Grid.Width, Grid.Height))
                Assert.Equal(Color.Orange.ToArgb(), Pixel(Grid, Dibujo, 3, 1).ToArgb())
                Assert.NotEqual(Color.Orange.ToArgb(), Pixel(Grid, Dibujo, 3, 0).ToArgb())
                Assert.NotEqual(Color.Orange.ToArgb(), Pixel(Grid, Dibujo, 3, 2).ToArgb())
            End Using
            Assert.True(Grid.Rows(1).IsSelected)
        End Using
    End Sub

    <Fact>
    Public Sub ElIconoDeBorrarQuitaSuLoteSinDescontarNada()
        Articulo("TK04B")
        Lote("TK04B", "L1", Date.Today.AddMonths(2), 5)
        Lote("TK04B", "L2", Date.Today.AddMonths(3), 6)
        Lote("TK04B", "L3", Date.Today.AddMonths(4), 7)

        Using Caducidad As FrmCaducidad = Abre("TK04B", 2)
            Dim Grid As RadGridView = Busca(Of RadGridView)(Caducidad, "CaducidadRadGridView")
            ' A double click on the second batch's icon: its two clicks come first.
            Llama(Grid, "OnCellClick", New DataGridViewCellEventArgs(5, 1))
            Llama(Grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(5, 1))

            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM caducidad WHERE idarticulo = 'TK04B' AND lote = 'L2'")))
            Assert.Equal(12.0, CDbl(Sql("SELECT SUM(stock) FROM caducidad WHERE idarticulo = 'TK04B'")))
            Assert.Equal({"L1", "L3"}, Grid.Rows.Select(Function(f) CStr(f.Cells(3).Value)).ToArray())
            Assert.True(Caducidad.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnClicEnUnLoteLeDescuentaLaCantidadYCierra()
        Articulo("TK04C")
        Lote("TK04C", "L1", Date.Today.AddMonths(2), 10)
        Lote("TK04C", "L2", Date.Today.AddMonths(3), 10)

        ' A weighed quantity: the batch loses exactly 2,5.
        Using Caducidad As FrmCaducidad = Abre("TK04C", 2.5)
            Dim Grid As RadGridView = Busca(Of RadGridView)(Caducidad, "CaducidadRadGridView")
            Llama(Grid, "OnCellClick", New DataGridViewCellEventArgs(3, 1))

            Assert.Equal(7.5, CDbl(Sql("SELECT stock FROM caducidad WHERE idarticulo = 'TK04C' AND lote = 'L2'")))
            Assert.Equal(10.0, CDbl(Sql("SELECT stock FROM caducidad WHERE idarticulo = 'TK04C' AND lote = 'L1'")))
            Assert.False(Caducidad.Visible)
        End Using
    End Sub

    ' The batches form of an article, opened for a quantity, once the ticket holds the connection.
    Private Shared Function Abre(Codigo As String, Cantidad As Double) As FrmCaducidad
        Using Ticket As New UserControl1()
            Ticket.CadenaConexion = Gestion
        End Using
        Dim Caducidad As New FrmCaducidad(Codigo, Cantidad)
        Caducidad.Show()
        Application.DoEvents()
        Return Caducidad
    End Function

    Private Shared Sub Articulo(Codigo As String)
        Sql("DELETE FROM caducidad WHERE idarticulo = @p0", Codigo)
        Sql("DELETE FROM articulo WHERE idcodigo = @p0", Codigo)
        Sql("INSERT INTO articulo (idcodigo, descripcion) VALUES (@p0, @p1)", Codigo, "Articulo " & Codigo)
    End Sub

    Private Shared Sub Lote(Codigo As String, Nombre As String, Fecha As Date, Stock As Double)
        Sql("INSERT INTO caducidad (idarticulo, fecaducidad, lote, cantidad, stock) VALUES (@p0, @p1, @p2, @p3, @p3)", Codigo, Fecha, Nombre, Stock)
    End Sub

    ' The colour drawn near the right edge of a cell, clear of its text.
    Private Shared Function Pixel(Grid As DataGridView, Dibujo As Bitmap, Columna As Integer, Fila As Integer) As Color
        Dim Celda As Rectangle = Grid.GetCellDisplayRectangle(Columna, Fila, False)
        Return Dibujo.GetPixel(Celda.Right - 4, Celda.Top + 3)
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

    ' Raises a control's event as the user's click does, through its protected On method.
    Private Shared Sub Llama(Control As Control, Metodo As String, Argumentos As EventArgs)
        GetType(DataGridView).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Argumentos.GetType()}, Nothing).Invoke(Control, New Object() {Argumentos})
    End Sub
End Class
