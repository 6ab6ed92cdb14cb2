Imports Zalrera.Datos

''' <summary>The year's form 347 and the parties it declares.</summary>
Public Class Modelo347Tests

    <Fact>
    Public Sub UnModelo347YSusDeclaradosSeCreanSeLeenSeCambianYSeBorran()
        Dim Ejercicio As Integer = NuevoId(3000, 9000)
        Dim Crea As New Crea, Lee As New Existe, Modifica As New Modifica, Borra As New Borra
        ' A year from 3000 to 9000 has no form yet, so the existence check starts at 0.
        Assert.Equal(0, Lee.LeeExisteM347(Gestion, Ejercicio))
        Assert.Equal(1, Llama(Gestion, Crea, "NuevoM347", "Ejercicio", Ejercicio, "nif", "B12345678", "total", 9000, "c01", 2, "c02", "9000"))
        Assert.Equal(1, Lee.LeeExisteM347(Gestion, Ejercicio))
        ' The update keys the form by year, and the total read back moves from 9000 to 12500.
        Assert.Equal(1, Llama(Gestion, Modifica, "ActualizaM347", "Ejercicio", Ejercicio, "nif", "B12345678", "total", 12500, "c01", 3, "c02", "12500"))
        Assert.Equal(12500D, CDec(Escalar(Gestion, "SELECT total FROM m347 WHERE ejercicio = @p0", Ejercicio)))

        Assert.Equal(0, Lee.UltimaLineaM347(Gestion, Ejercicio))
        Assert.Equal(1, Llama(Gestion, Crea, "NuevoM347L", "Ejercicio", Ejercicio, "nli", 1, "clavecodigo", "B", "nif", "A11111111", "importe", 5000, "nombre", "Cliente Uno"))
        Assert.Equal(1, Llama(Gestion, Crea, "NuevoM347L", "Ejercicio", Ejercicio, "nli", 2, "clavecodigo", "A", "nif", "A11111111", "importe", 4000, "nombre", "Proveedor Uno"))
        Assert.Equal(2, Lee.UltimaLineaM347(Gestion, Ejercicio))
        Assert.Equal(1, Lee.LeeExisteDeclaradoM347(Gestion, Ejercicio, "B", "A11111111"))
        Assert.Equal(2, Lee.LeeExisteDeclaradoM347(Gestion, Ejercicio, "A", "A11111111"))
        Assert.Equal(0, Lee.LeeExisteDeclaradoM347(Gestion, Ejercicio, "B", "A22222222"))

        ' ActualizaImporteM3472 writes the amount alone; ActualizaM3472 the whole line.
        Assert.Equal(1, Llama(Gestion, Modifica, "ActualizaImporteM3472", "Ejercicio", Ejercicio, "nli", 1, "clavecodigo", "B", "nif", "A11111111", "importe", 5600))
        Assert.Equal(5600D, CDec(Escalar(Gestion, "SELECT importe FROM m3472 WHERE ejercicio = @p0 AND nli = 1", Ejercicio)))
        Assert.Equal("Cliente Uno", CStr(Escalar(Gestion, "SELECT nombre FROM m3472 WHERE ejercicio = @p0 AND nli = 1", Ejercicio)))
        Assert.Equal(1, Llama(Gestion, Modifica, "ActualizaM3472", "Ejercicio", Ejercicio, "nli", 1, "clavecodigo", "B", "nif", "A11111111", "importe", 5600, "nombre", "Cliente Uno SL"))
        Assert.Equal("Cliente Uno SL", CStr(Escalar(Gestion, "SELECT nombre FROM m3472 WHERE ejercicio = @p0 AND nli = 1", Ejercicio)))

        Assert.Equal(1, Borra.BorraLineaM347(Gestion, Ejercicio, 2))
        Assert.Equal(1, Lee.UltimaLineaM347(Gestion, Ejercicio))
        ' Deleting the declared parties empties the lines, while the form itself still exists, as
        ' the last two checks show.
        Assert.Equal(1, Borra.BorraDeclaradosM347(Gestion, Ejercicio))
        Assert.Equal(0, Lee.UltimaLineaM347(Gestion, Ejercicio))
        Assert.Equal(1, Lee.LeeExisteM347(Gestion, Ejercicio))
    End Sub
End Class
