Imports System.Reflection
Imports gestionrma
Imports Telerik.WinControls.UI

''' <summary>
''' The jobs of the RMA notes control (gestionrma) against gestion1 on the SQL Server stand-in: the control
''' sits on a shown form, as its host puts it, and is driven through its boxes, button and grid. Each
''' test has its own serial numbers, and clears their notes first.
''' </summary>
Public Class GestionRMATests
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"

    <Fact>
    Public Sub LasNotasDeUnNumeroDeSerieSeListan()
        Limpia("RMA11A")
        Limpia("RMA11A-OTRO")
        Nota("RMA11A", "Llega sin cargador", New Date(2026, 3, 1))
        Nota("RMA11A", "Se cambia la placa", New Date(2026, 3, 5))
        Nota("RMA11A-OTRO", "Otra pieza", New Date(2026, 3, 2))

        Using Control As UserControl1 = Abre("RMA11A")
            Dim Lista As RadGridView = Busca(Of RadGridView)(Control, "GestionRMARadGridView")
            Assert.Equal(2, Lista.Rows.Count())
            Assert.Equal("Llega sin cargador", CStr(Lista.Rows(0).Cells(3).Value))
            Assert.Equal(New Date(2026, 3, 5), CDate(Lista.Rows(1).Cells(2).Value))
        End Using
    End Sub

    <Fact>
    Public Sub UnaNotaNuevaSeAnade()
        Limpia("RMA11B")

        Using Control As UserControl1 = Abre("RMA11B")
            Control.IniciaControles()
            Busca(Of DateTimePicker)(Control, "FechaDateTimePicker").Value = New Date(2026, 4, 7)
            Busca(Of Control)(Control, "DescripcionRadTextBox").Text = "Enviado al fabricante "
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            Assert.Equal("Enviado al fabricante", CStr(Sql("SELECT descripcion FROM nserie2 WHERE nserie = 'RMA11B'")))
            Assert.Equal(New Date(2026, 4, 7), CDate(Sql("SELECT fecha FROM nserie2 WHERE nserie = 'RMA11B'")).Date)
            Assert.Equal(1, Busca(Of RadGridView)(Control, "GestionRMARadGridView").Rows.Count())
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnaNotaPulsadaSeCambiaSinAnadirOtra()
        Limpia("RMA11C")
        Nota("RMA11C", "Pendiente de revisar", New Date(2026, 5, 1))
        Dim Id As Integer = Nota("RMA11C", "Sin garantia", New Date(2026, 5, 2))

        Using Control As UserControl1 = Abre("RMA11C")
            PulsaFila(Busca(Of RadGridView)(Control, "GestionRMARadGridView"), 1)
            Assert.Equal(3S, Control.Estado)
            Dim Descripcion As Control = Busca(Of Control)(Control, "DescripcionRadTextBox")
            Assert.Equal("Sin garantia", Descripcion.Text)

            Descripcion.Text = "Con garantia"
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            Assert.Equal("Con garantia", CStr(Sql("SELECT descripcion FROM nserie2 WHERE idcodigo = @p0", Id)))
            Assert.Equal(New Date(2026, 5, 2), CDate(Sql("SELECT fecha FROM nserie2 WHERE idcodigo = @p0", Id)).Date)
            Assert.Equal("Pendiente de revisar", CStr(Sql("SELECT descripcion FROM nserie2 WHERE nserie = 'RMA11C' AND idcodigo <> @p0", Id)))
            Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM nserie2 WHERE nserie = 'RMA11C'")))
            Assert.Equal(1S, Control.Estado)
        End Using
    End Sub

    <Fact>
    Public Sub UnaNotaPulsadaConNumeroMayorQue32767SeCambia()
        Limpia("RMA11E")
        Dim Id As Integer = Nota("RMA11E", "Pendiente de revisar", New Date(2026, 7, 1))
        ' A note whose idcodigo is past 32767; the identity is then put back where it was.
        Sql("SET IDENTITY_INSERT nserie2 ON INSERT INTO nserie2 (idcodigo, nserie, descripcion, fecha) VALUES (40000, 'RMA11E', 'Sin garantia', @p0) " &
            "SET IDENTITY_INSERT nserie2 OFF DBCC CHECKIDENT ('nserie2', RESEED, @p1)", New Date(2026, 7, 2), Sql("SELECT IDENT_CURRENT('nserie2')"))

        Using Control As UserControl1 = Abre("RMA11E")
            PulsaFila(Busca(Of RadGridView)(Control, "GestionRMARadGridView"), 0)
            PulsaFila(Busca(Of RadGridView)(Control, "GestionRMARadGridView"), 1)
            Busca(Of Control)(Control, "DescripcionRadTextBox").Text = "Con garantia"
            Busca(Of Button)(Control, "GBotonOk").PerformClick()

            Assert.Equal("Con garantia", CStr(Sql("SELECT descripcion FROM nserie2 WHERE idcodigo = 40000")))
            Assert.Equal("Pendiente de revisar", CStr(Sql("SELECT descripcion FROM nserie2 WHERE idcodigo = @p0", Id)))
        End Using
    End Sub

    <Fact>
    Public Sub UnaNotaSeBorra()
        Limpia("RMA11D")
        Dim Id As Integer = Nota("RMA11D", "Duplicada", New Date(2026, 6, 1))
        Nota("RMA11D", "Buena", New Date(2026, 6, 2))

        Using Control As UserControl1 = Abre("RMA11D")
            Assert.Equal(1S, Control.BorraLineaGestionRMA(Id))
            Control.Inicia()

            Assert.Equal("Buena", CStr(Sql("SELECT descripcion FROM nserie2 WHERE nserie = 'RMA11D'")))
            Assert.Equal(1, Busca(Of RadGridView)(Control, "GestionRMARadGridView").Rows.Count())
        End Using
    End Sub

    ' Serial number NSerie has no notes.
    Private Shared Sub Limpia(NSerie As String)
        Sql("DELETE FROM nserie2 WHERE nserie = @p0", NSerie)
    End Sub

    ' A new note of serial number NSerie; returns its idcodigo.
    Private Shared Function Nota(NSerie As String, Descripcion As String, Fecha As Date) As Integer
        Sql("INSERT INTO nserie2 (nserie, descripcion, fecha) VALUES (@p0, @p1, @p2)", NSerie, Descripcion, Fecha)
        Return CInt(Sql("SELECT MAX(idcodigo) FROM nserie2 WHERE nserie = @p0", NSerie))
    End Function

    ' The control on a shown form, pointed at gestion1 and at serial number NSerie, with its notes
    ' listed (what the host does). Disposing the control closes the form.
    Private Shared Function Abre(NSerie As String) As UserControl1
        Dim Formulario As New Form()
        Dim Control As New UserControl1()
        Control.CadenaConexion = Gestion
        Control.NSerie = NSerie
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
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(3, Fila)})
    End Sub
End Class
