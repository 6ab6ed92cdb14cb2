Imports InventarioSTD
Imports InventarioSTD.DSAlmacenTableAdapters

''' <summary>
''' The warehouse adapter (InventarioSTD) against gestion1 on the SQL Server stand-in, through its default
''' connection. Each test works on warehouses of its own description and clears them first.
''' </summary>
Public Class AlmacenTests
    ''' <summary>
    ''' Connection string for the Sql helper only; the adapter uses its own default connection, so
    ''' both must reach the same database for each side to see the other's rows.
    ''' </summary>
    Private Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    ''' <summary>
    ''' A fixed registration date, compared exactly once it has gone to the database and back.
    ''' </summary>
    Private Shared ReadOnly Alta As New Date(2031, 3, 1)

    <Fact>
    Public Sub UnAlmacenInsertadoSeLee()
        Borra("Almacen 0061")
        Dim Adaptador As New almacenTableAdapter()

        ' Insert returns the number of rows it wrote, so 1 means the row went in.
        Assert.Equal(1, Adaptador.Insert("Almacen 0061", "Calle 1", "Teror", "35330", "Las Palmas", "España", "", Alta, "928000001"))

        Dim Fila As DataRow = Busca(Adaptador.GetData(), "Almacen 0061")
        ' Trimmed so that any padding the column keeps on stored text doesn't fail the comparison.
        Assert.Equal("Teror", CStr(Fila("poblacion")).Trim())
        Assert.Equal(Alta, CDate(Fila("fecalta")))
    End Sub

    <Fact>
    Public Sub UnAlmacenNuevoEnLaTablaSeGuardaYTomaSuCodigo()
        Borra("Almacen 0062")
        Dim Adaptador As New almacenTableAdapter()
        Dim Datos As New DSAlmacen()
        Adaptador.Fill(Datos.almacen)

        Dim Nueva As DataRow = Datos.almacen.NewRow()
        ' The first item, the key, is left as Nothing because the database assigns it when the row
        ' is inserted.
        Nueva.ItemArray = New Object() {Nothing, "Almacen 0062", "Calle 2", "Arucas", "35400", "Las Palmas", "España", "", Alta, "928000002"}
        Datos.almacen.Rows.Add(Nueva)
        Assert.Equal(1, Adaptador.Update(Datos))

        ' The INSERT's SELECT hands back the identity the database gave the row.
        Assert.Equal(CInt(Sql("SELECT idalmacen FROM almacen WHERE descripcion = @p0", "Almacen 0062")), CInt(Nueva("idalmacen")))
    End Sub

    <Fact>
    Public Sub UnAlmacenCambiadoEnLaTablaSeGuarda()
        Borra("Almacen 0063")
        Borra("Almacen 0063 B")
        Dim Adaptador As New almacenTableAdapter()
        Adaptador.Insert("Almacen 0063", "Calle 3", "Gáldar", "35460", "Las Palmas", "España", "", Alta, "928000003")
        Dim Tabla As DSAlmacen.almacenDataTable = Adaptador.GetData()

        ' Changing the row in the filled table marks it modified, so Update sends an UPDATE for
        ' it.
        Busca(Tabla, "Almacen 0063")("descripcion") = "Almacen 0063 B"
        Assert.Equal(1, Adaptador.Update(Tabla))

        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM almacen WHERE descripcion = @p0", "Almacen 0063 B")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM almacen WHERE descripcion = @p0", "Almacen 0063")))
    End Sub

    <Fact>
    Public Sub UnAlmacenSeBorraSoloConSusValoresDeAntes()
        Borra("Almacen 0064")
        Dim Adaptador As New almacenTableAdapter()
        Adaptador.Insert("Almacen 0064", "Calle 4", "Moya", "35420", "Las Palmas", "España", "", Alta, "928000004")
        Dim Id As Integer = CInt(Sql("SELECT idalmacen FROM almacen WHERE descripcion = @p0", "Almacen 0064"))

        ' Someone else changed the phone: the delete with the old values finds no row.
        Sql("UPDATE almacen SET telefono = '928999999' WHERE idalmacen = @p0", Id)
        ' Delete matches the row on every old value, not just the key: the phone no longer
        ' matches, so no row is deleted and 0 comes back.
        Assert.Equal(0, Adaptador.Delete(Id, "Almacen 0064", "Calle 4", "Moya", "35420", "Las Palmas", "España", "", Alta, "928000004"))

        ' With the phone as it now stands, every value matches and the row goes.
        Assert.Equal(1, Adaptador.Delete(Id, "Almacen 0064", "Calle 4", "Moya", "35420", "Las Palmas", "España", "", Alta, "928999999"))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM almacen WHERE idalmacen = @p0", Id)))
    End Sub

    Private Shared Function Busca(Tabla As DataTable, Descripcion As String) As DataRow
        ' Single throws on zero or several matches, which is why each test clears its own
        ' descriptions first.
        Return Tabla.Rows.Cast(Of DataRow)().Single(Function(Fila) CStr(Fila("descripcion")).Trim() = Descripcion)
    End Function

    Private Shared Sub Borra(Descripcion As String)
        ' Removes rows left by earlier runs so lookups by description find exactly one row.
        Sql("DELETE FROM almacen WHERE descripcion = @p0", Descripcion)
    End Sub

    ' Runs Texto with the values as @p0, @p1 ... and returns the first column of the first row.
    Private Shared Function Sql(Texto As String, ParamArray Valores() As Object) As Object
        Using Conexion As New SqlConnection(Gestion)
            Conexion.Open()
            Using Comando As New SqlCommand(Texto, Conexion)
                For i As Integer = 0 To Valores.Length - 1
                    Comando.Parameters.AddWithValue("@p" & i, Valores(i))
                Next
                ' Parameters are named by position, @p0 for the first value; a query with no rows
                ' returns Nothing.
                Return Comando.ExecuteScalar()
            End Using
        End Using
    End Function
End Class
