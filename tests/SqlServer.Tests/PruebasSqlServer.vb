Imports System.Data.SqlClient

' Tests of the SQL Server stand-in (stubs/sqlserver, started by stubs/sqlserver/arranca.sh): each test works in
' a database of its own, through SqlClient with integrated security as the program connects.
Public Class PruebasSqlServer
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own database name made
    ''' from "pruebas_" and 10 hex characters of a new Guid.
    ''' </summary>
    Private ReadOnly _bd As String = "pruebas_" & Guid.NewGuid().ToString("N").Substring(0, 10)

    Public Sub New()
        ' The test database does not exist yet, so it is created from master.
        Ejecuta("master", "CREATE DATABASE [" & _bd & "]")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Connections returned to the pool stay open, and the pools are cleared so that DROP
        ' DATABASE is not blocked by them.
        SqlConnection.ClearAllPools()
        Ejecuta("master", "DROP DATABASE [" & _bd & "]")
    End Sub

    Private Shared Function Conexion(bd As String) As SqlConnection
        ' The connection is returned already open, and the caller must dispose it.
        Dim c As New SqlConnection("Server=localhost; database=" & bd & "; integrated security=yes")
        c.Open()
        Return c
    End Function

    Private Shared Sub Ejecuta(bd As String, sql As String)
        Using c = Conexion(bd), cmd As New SqlCommand(sql, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub LoteCreaTablaConIdentidadYLaLee()
        Using c = Conexion(_bd)
            ' descripcion is char(20), so values come back padded with spaces, which is why the
            ' check below trims them.
            Dim cmd As New SqlCommand("CREATE TABLE [dbo].[almacen]([idalmacen] [int] IDENTITY(1,1) NOT NULL,[descripcion] [char](20) COLLATE Modern_Spanish_CI_AS NOT NULL,[fecalta] [datetime] NOT NULL,CONSTRAINT [PK_almacen] PRIMARY KEY CLUSTERED ([idalmacen] ASC))", c)
            cmd.ExecuteNonQuery()
            ' Central takes identity 1 and Norte takes 2, so SCOPE_IDENTITY in the same batch
            ' selects Norte; 'yyyymmdd' literals read the same under any date settings.
            cmd.CommandText = "INSERT INTO [dbo].[almacen] ([descripcion], [fecalta]) VALUES ('Central', '20240105');" & vbCrLf &
                              "INSERT INTO [dbo].[almacen] ([descripcion], [fecalta]) VALUES ('Norte', '20240106');" & vbCrLf &
                              "SELECT idalmacen, descripcion, fecalta FROM almacen WHERE (idalmacen = SCOPE_IDENTITY())"
            Using rd = cmd.ExecuteReader()
                Assert.True(rd.Read())
                Assert.Equal(2, rd.GetInt32(0))
                Assert.Equal("Norte", rd.GetString(1).Trim())
                Assert.Equal(New DateTime(2024, 1, 6), rd.GetDateTime(2))
            End Using
            ' The first column of SCHEMATA is the catalog name, so the test's own database must
            ' appear among the names.
            cmd.CommandText = "select * from INFORMATION_SCHEMA.SCHEMATA"
            Dim nombres As New List(Of String)
            Using rd = cmd.ExecuteReader()
                While rd.Read() : nombres.Add(rd.GetSqlString(0).ToString()) : End While
            End Using
            Assert.Contains(_bd, nombres)
        End Using
    End Sub

    <Fact>
    Public Sub ProcedimientoConDefectosSalidaYRetorno()
        Ejecuta(_bd, "CREATE TABLE contador (serie char(4) NOT NULL, numero numeric(9, 0) NOT NULL)")
        Ejecuta(_bd, "INSERT INTO contador VALUES ('A', 41)")
        ' Called with no @Serie or @Suma, the defaults 'A' and 1 give @Numero = 41 + 1 = 42, and
        ' the UPDATE of one row makes the procedure return 1.
        Ejecuta(_bd, "CREATE PROCEDURE  prueba_Siguiente(@Serie char(4) = 'A',@Suma int = 1,@Numero numeric(9,0) = 0 OUTPUT,@Visible bit = false OUTPUT) WITH ENCRYPTION AS SET NOCOUNT ON " &
                     "SET @Numero = (select numero FROM contador WHERE serie=@Serie) + @Suma IF @@ROWCOUNT = 0 RETURN 9 " &
                     "Update contador SET numero=@Numero WHERE serie=@Serie RETURN @@ROWCOUNT")
        Using c = Conexion(_bd), cmd As New SqlCommand("dbo.prueba_Siguiente", c)
            cmd.CommandType = CommandType.StoredProcedure
            ' @Numero and @Visible are given no value, so the procedure's own defaults apply, and
            ' their OUTPUT values are read back after the call.
            cmd.Parameters.Add(New SqlParameter("@Numero", SqlDbType.Decimal)).Direction = ParameterDirection.InputOutput
            cmd.Parameters.Add(New SqlParameter("@Visible", SqlDbType.Bit)).Direction = ParameterDirection.InputOutput
            ' A ReturnValue parameter receives the procedure's RETURN value and is not sent as an
            ' argument.
            cmd.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            cmd.ExecuteNonQuery()
            Assert.Equal(42D, CDec(cmd.Parameters("@Numero").Value))
            Assert.False(CBool(cmd.Parameters("@Visible").Value))
            Assert.Equal(1, CInt(cmd.Parameters("@RETURN_VALUE").Value))
        End Using
    End Sub

    <Fact>
    Public Sub InsercionConParametrosPorSpExecutesql()
        Ejecuta(_bd, "CREATE TABLE tarjetamovimientos (idtarjeta nvarchar(20) NOT NULL, fecha datetime NOT NULL, puntos int NOT NULL, euros float NOT NULL)")
        ' SqlClient sends a parameterised text command through sp_executesql, which is the path
        ' this test checks.
        Using c = Conexion(_bd), cmd As New SqlCommand("INSERT INTO tarjetamovimientos (idtarjeta,fecha,puntos,euros) VALUES (@idtarjeta,@fecha,@puntos,@euros)", c)
            cmd.Parameters.AddWithValue("@idtarjeta", "T-1")
            cmd.Parameters.AddWithValue("@fecha", New DateTime(2024, 2, 29, 13, 45, 0))
            cmd.Parameters.AddWithValue("@puntos", 7)
            ' A Double sent through AddWithValue maps to float, matching the euros column.
            cmd.Parameters.AddWithValue("@euros", 2.5)
            Assert.Equal(1, cmd.ExecuteNonQuery())
            ' The command keeps its parameters, so @idtarjeta still selects 'T-1' and the three
            ' unused parameters are sent along.
            cmd.CommandText = "SELECT puntos, euros, fecha FROM tarjetamovimientos WHERE idtarjeta = @idtarjeta"
            Using rd = cmd.ExecuteReader()
                Assert.True(rd.Read())
                Assert.Equal(7, rd.GetInt32(0))
                Assert.Equal(2.5, rd.GetDouble(1))
                Assert.Equal(New DateTime(2024, 2, 29, 13, 45, 0), rd.GetDateTime(2))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ErrorLlegaComoSqlException()
        ' The new database has no empresas table, so the server error must arrive as a
        ' SqlException whose number and message name the missing object.
        Using c = Conexion(_bd), cmd As New SqlCommand("select * from empresas", c)
            Dim ex = Assert.Throws(Of SqlException)(Sub() cmd.ExecuteReader())
            Assert.Equal(208, ex.Number)
            Assert.Contains("empresas", ex.Message)
        End Using
    End Sub
End Class
