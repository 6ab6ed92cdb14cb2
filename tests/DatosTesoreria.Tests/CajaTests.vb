Imports Zalrera.Datos

''' <summary>Cash boxes, their movements, cash in and out, and the till's daily opening.</summary>
Public Class CajaTests

    <Fact>
    Public Sub UnaCajaTomaSuCodigoSeCambiaYSeBorra()
        ' NuevaCaja returns the new box's code, which must also be the caja table's last identity.
        Dim Caja As Integer = Llama(Gestion, New Crea, "NuevaCaja", "descripcion", "Caja mostrador", "seriefactura", "FC", "prinumero", 1, "ultnumero", 9)
        Assert.True(Caja > 0)
        Assert.Equal(Caja, New Existe().LeeUltimoCodigoTabla(Gestion, "caja"))
        ' The update is matched by idcaja and rewrites the description and the last number, which
        ' goes from 9 to 12.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaCaja", "idcaja", Caja, "descripcion", "Caja terraza", "seriefactura", "FC",
                              "prinumero", 1, "ultnumero", 12))
        Assert.Equal("Caja terraza", CStr(Escalar(Gestion, "SELECT descripcion FROM caja WHERE idcaja = @p0", Caja)))
        Assert.Equal(12, CInt(Escalar(Gestion, "SELECT ultnumero FROM caja WHERE idcaja = @p0", Caja)))
        Assert.Equal(1, New Borra().BorraCaja(Gestion, Caja))
        Assert.Equal(0, CInt(Escalar(Gestion, "SELECT COUNT(*) FROM caja WHERE idcaja = @p0", Caja)))
    End Sub

    <Fact>
    Public Sub UnMovimientoDeCajaTomaSuCodigoSeCambiaYSeBorra()
        ' The centro argument is stored in the idcentro column, as the next check shows.
        Dim Movimiento As Integer = Llama(Gestion, New Crea, "NuevoMovimientoCaja", "ejercicio", 2026, "centro", 4, "serie", "MC", "numero", 7,
                                          "idcaja", 2, "concepto", "Cambio inicial", "importe", 150, "idterminal", 3)
        Assert.True(Movimiento > 0)
        Assert.Equal(4, CInt(Escalar(Gestion, "SELECT idcentro FROM movimientocaja WHERE idcodigo = @p0", Movimiento)))
        ' Both importe and importefinal become 175; only importe is read back.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaMovimientoCaja", "idcodigo", Movimiento, "ejercicio", 2026, "centro", 4, "serie", "MC",
                              "numero", 7, "idcaja", 2, "concepto", "Cambio inicial", "importe", 175, "importefinal", 175, "idterminal", 3))
        Assert.Equal(175D, CDec(Escalar(Gestion, "SELECT importe FROM movimientocaja WHERE idcodigo = @p0", Movimiento)))
        Assert.Equal(1, New Borra().BorraMovimientoCaja(Gestion, Movimiento))
        ' A second delete of the same code finds no row and returns 0.
        Assert.Equal(0, New Borra().BorraMovimientoCaja(Gestion, Movimiento))
    End Sub

    <Fact>
    Public Sub LasEntradasDeCajaDeUnasFechasSeSumanPorTipo()
        Dim Dia As Date = NuevoDia()
        Dim Crea As New Crea, Lee As New Existe
        ' Only the first entry's code is kept, so that it can be changed and deleted later.
        Dim Entrada As Integer = Crea.NuevoESMovimientoCaja(Gestion, 1, "Fondo", "", 100, 0, 0, 1, Dia.AddHours(9), 1)
        Crea.NuevoESMovimientoCaja(Gestion, 1, "Fondo", "", 25.5, 0, 0, 1, Dia.AddDays(1).AddHours(18), 1)
        Crea.NuevoESMovimientoCaja(Gestion, 2, "Proveedor", "ALB-1", 40, 6, 0, 1, Dia.AddHours(12), 1)
        Crea.NuevoESMovimientoCaja(Gestion, 1, "Fondo", "", 1000, 0, 0, 1, Dia.AddDays(3), 1)
        Assert.True(Entrada > 0)

        ' Type 1 from Dia to Dia+2 takes 100 at 9:00 plus 25.5 the next day at 18:00, which is
        ' 125.5; the 1000 on Dia+3 falls outside, and type 2 holds only the 40.
        Assert.Equal(125.5, Lee.LeeImporteESMovimientoCaja(Gestion, Dia, Dia.AddDays(2), 1))
        Assert.Equal(40.0, Lee.LeeImporteESMovimientoCaja(Gestion, Dia, Dia.AddDays(2), 2))
        ' A range with no movements sums to 0.
        Assert.Equal(0.0, Lee.LeeImporteESMovimientoCaja(Gestion, Dia.AddDays(-5), Dia.AddDays(-1), 1))

        Assert.Equal(1, New Modifica().ActualizaESMovimientoCaja(Gestion, Entrada, 1, "Fondo", "", 80, 0, 0, 1, Dia.AddHours(9), 1))
        ' After the first entry drops from 100 to 80 the sum is 80 + 25.5 = 105.5, and once it is
        ' deleted only the 25.5 is left.
        Assert.Equal(105.5, Lee.LeeImporteESMovimientoCaja(Gestion, Dia, Dia.AddDays(2), 1))
        Assert.Equal(1, New Borra().BorraSMovimientoCaja(Gestion, Entrada))
        Assert.Equal(25.5, Lee.LeeImporteESMovimientoCaja(Gestion, Dia, Dia.AddDays(2), 1))
    End Sub

    <Fact>
    Public Sub UnaAperturaSeEncuentraPorSuDiaYSeCierra()
        Dim Dia As Date = NuevoDia()
        Dim Apertura As Integer = Llama(Gestion, New Crea, "NuevoApertura", "idcentro", 1, "idcaja", 2, "apertura", True,
                                        "fechaapertura", Dia.AddHours(8.5), "idusuarioapertura", 4, "A1e", 10, "A20e", 3)
        Assert.True(Apertura > 0)
        Dim Lee As New Existe
        ' The opening is found by its day: it was made at 8:30, so a look at 20:00 the same day
        ' finds it, while the next day finds none.
        Assert.Equal(1, Lee.LeeApertura(Gestion, Dia.AddHours(20)))
        Assert.Equal(0, Lee.LeeApertura(Gestion, Dia.AddDays(1)))

        ' The opening is updated by its code under the name Registro, which closes it at 21:00 and
        ' sets C20e to 5.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaApertura", "Registro", Apertura, "idcentro", 1, "idcaja", 2, "apertura", True,
                              "fechaapertura", Dia.AddHours(8.5), "idusuarioapertura", 4, "fechacierre", Dia.AddHours(21), "idusuariocierre", 4,
                              "cierre", True, "A1e", 10, "A20e", 3, "C20e", 5))
        Assert.Equal(5, CInt(Escalar(Gestion, "SELECT c20e FROM apertura WHERE idcodigo = @p0", Apertura)))
        Assert.Equal(True, CBool(Escalar(Gestion, "SELECT cierre FROM apertura WHERE idcodigo = @p0", Apertura)))
    End Sub
End Class
