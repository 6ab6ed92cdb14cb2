''' <summary>
''' Yacht charter (Tablas' block GestionDatosNautica) through Zalrera.Datos: reservations and their passengers,
''' the days booked of a boat, a boat's calendar of prices and states, tariffs and monthly sales.
''' </summary>
Public Class CharterTests

    <Fact>
    Public Sub UnCharterSeCreaSeLeeSuEstadoSeCambiaYSeBorraConSusPasajeros()
        Dim Barco As Integer = NuevoId()
        ' The charter is created with state 2, which LeeEstadoCharter returns before the update
        ' moves it to 3.
        Dim Reserva As Integer = CInt(Llama(oCrea, "NuevoCharter", "idbarco", Barco, "idcliente", 7, "idestado", 2, "adultos", 4, "ruta", "Cabrera"))
        Assert.True(Reserva > 0)
        Assert.Equal(2, oLee.LeeEstadoCharter(Gestion, Reserva))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaCharter", "idcodigo", Reserva, "idbarco", Barco, "idcliente", 7, "idestado", 3, "adultos", 6)))
        Assert.Equal(3, oLee.LeeEstadoCharter(Gestion, Reserva))
        Assert.Equal(6, CInt(Escalar("SELECT adultos FROM charter WHERE idcodigo = @p0", Reserva)))

        ' The passenger row points at the charter through nreserva; its amount goes from 300 to
        ' 350.
        Dim Pax As Integer = CInt(Llama(oCrea, "NuevoPaxharter", "idcliente", 8, "nreserva", Reserva, "importe", 300))
        Assert.True(Pax > 0)
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaPaxharter", "idcodigo", Pax, "idcliente", 8, "nreserva", Reserva, "importe", 350)))
        Assert.Equal(350D, CDec(Escalar("SELECT importe FROM paxcharter WHERE idcodigo = @p0", Pax)))
        Assert.Equal(1, oBorra.BorraPaxCharter(Gestion, Pax))

        Assert.Equal(1, oBorra.BorraCharter(Gestion, Reserva))
        ' With the charter deleted, its state reads 0.
        Assert.Equal(0, oLee.LeeEstadoCharter(Gestion, Reserva))
    End Sub

    <Fact>
    Public Sub UnDiaReservadoDelBarcoDaSuReservaHastaQueSeBorraLaReserva()
        Dim Barco As Integer = NuevoId(), Dia As New Date(2031, 6, 2)
        Dim Reserva As Integer = CInt(Llama(oCrea, "NuevoCharter", "idbarco", Barco))
        ' The day has no booking yet, so the lookup gives 0.
        Assert.Equal(0, oLee.LeeDiaBooking(Gestion, Dia, Barco))
        Assert.Equal(1, oCrea.NuevoBookung(Gestion, 0, Dia, Barco, Reserva))
        Assert.Equal(1, oCrea.NuevoBookung(Gestion, 0, Dia.AddDays(1), Barco, Reserva))
        Assert.Equal(Reserva, oLee.LeeDiaBooking(Gestion, Dia, Barco))
        Assert.Equal(0, oLee.LeeDiaBooking(Gestion, Dia, Barco + 1))
        ' Two days were booked for the reservation, and BorraBooking removes both and returns 2;
        ' the last line clears the charter without checking its result.
        Assert.Equal(2, oBorra.BorraBooking(Gestion, Reserva))
        Assert.Equal(0, oLee.LeeDiaBooking(Gestion, Dia.AddDays(1), Barco))
        oBorra.BorraCharter(Gestion, Reserva)
    End Sub

    <Fact>
    Public Sub ElCalendarioDeUnBarcoGuardaPreciosYEstadoEnUnSoloDia()
        Dim Barco As Integer = NuevoId(), Dia As New Date(2031, 5, 20)
        ' With no calendar row, the state reads -1 and the day lookup 0.
        Assert.Equal(-1, oLee.LeeEstadoDiaCharter(Gestion, Dia, Barco))
        Assert.Equal(0, oLee.LeeDiaCharter(Gestion, Dia, Barco))

        ' The price update creates the missing row, returns 1 and leaves its state at 0.
        Assert.Equal(1, oModifica.ActualizaPreciosDiaCharter(Gestion, Dia, Barco, "alta", 900, 550, 5000, 1600))
        Assert.Equal(1, oLee.LeeDiaCharter(Gestion, Dia, Barco))
        Assert.Equal(0, oLee.LeeEstadoDiaCharter(Gestion, Dia, Barco))
        Assert.Equal(1, oModifica.ActualizaEstadoDiaCharter(Gestion, Dia, Barco, 2))
        ' A later price update keeps the state 2 set in between and still reports one row; the
        ' ejercicio stored is 2031, the year of the date, since no year is passed.
        Assert.Equal(1, oModifica.ActualizaPreciosDiaCharter(Gestion, Dia, Barco, "media", 800, 500, 4500, 1500))
        Assert.Equal(1, oLee.LeeDiaCharter(Gestion, Dia, Barco))
        Assert.Equal(2, oLee.LeeEstadoDiaCharter(Gestion, Dia, Barco))
        Assert.Equal(800D, CDec(Escalar("SELECT dia FROM diacharter WHERE fecha = @p0 AND idbarco = @p1", Dia, Barco)))
        Assert.Equal(2031, CInt(Escalar("SELECT ejercicio FROM diacharter WHERE fecha = @p0 AND idbarco = @p1", Dia, Barco)))

        ' Deleting the boat's calendar states removes the one row, and the state reads -1 again.
        Assert.Equal(1, oBorra.BorraEstadoDiasCharter(Gestion, Barco))
        Assert.Equal(-1, oLee.LeeEstadoDiaCharter(Gestion, Dia, Barco))
    End Sub

    <Fact>
    Public Sub LosDiasDeTemporadaDeUnAnoSeBorranPorAno()
        Dim Ano As Integer = NuevoId(3000, 9000)
        ' Both days are dated 2031 but stored under year Ano, and deletion goes by that year
        ' argument: Ano + 1 removes 0 and Ano removes 2.
        Assert.Equal(1, oCrea.NuevoDiaCharter(Gestion, Ano, New Date(2031, 4, 1), "baja", 500, 300, 3000, 900, 0))
        Assert.Equal(1, oCrea.NuevoDiaCharter(Gestion, Ano, New Date(2031, 4, 2), "baja", 500, 300, 3000, 900, 0))
        Assert.Equal(0, oBorra.BorraDiasCharter(Gestion, Ano + 1))
        Assert.Equal(2, oBorra.BorraDiasCharter(Gestion, Ano))
    End Sub

    <Fact>
    Public Sub LaTarifaDeUnBarcoSeCopiaAOtroBarcoYAnoYCadaUnaSeCambiaAparte()
        Dim Ano As Integer = NuevoId(3000, 9000), Barco As Integer = NuevoId(), Tarifa As Integer = NuevoId()
        Assert.Equal(1, CInt(Llama(oCrea, "NuevaTarifaCharter", "idcodigo", Tarifa, "idbarco", Barco, "ejercicio", Ano, "preciobarco", 900)))
        ' The copy moves the tariff of boat Barco in year Ano to boat Barco + 1 in year Ano + 1,
        ' keeping price 900.
        Assert.Equal(1, oCrea.NuevoCopiaTarifaCharter(Gestion, Ano, Barco, Ano + 1, Barco + 1))
        Assert.Equal(900D, CDec(Escalar("SELECT preciobarco FROM tarifacharter WHERE ejercicio = @p0 AND idbarco = @p1", Ano + 1, Barco + 1)))

        ' The copy shares idcodigo Tarifa, so the update picks the Ano + 1 row by year: that one
        ' becomes 950 and the Ano row stays 900.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaTarifaCharter", "idcodigo", Tarifa, "idbarco", Barco + 1, "ejercicio", Ano + 1, "preciobarco", 950)))
        Assert.Equal(900D, CDec(Escalar("SELECT preciobarco FROM tarifacharter WHERE ejercicio = @p0 AND idcodigo = @p1", Ano, Tarifa)))
        Assert.Equal(950D, CDec(Escalar("SELECT preciobarco FROM tarifacharter WHERE ejercicio = @p0 AND idcodigo = @p1", Ano + 1, Tarifa)))

        Assert.Equal(1, oBorra.BorraTarifaCharter(Gestion, Ano))
        Assert.Equal(1, oBorra.BorraTarifaCharter(Gestion, Ano + 1))
    End Sub

    <Fact>
    Public Sub LasVentasDeLosMesesDeUnAnoSeGuardanSeCambianYSeBorran()
        Dim Ano As Integer = NuevoId(3000, 9000)
        ' The year has no row before the test, so the read gives 0 until NuevoVentasMes stores the
        ' twelve months.
        Assert.Equal(0, oLee.LeeEjercicioVentasMes(Gestion, Ano))
        Assert.Equal(1, oCrea.NuevoVentasMes(Gestion, Ano, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12))
        Assert.Equal(1, oLee.LeeEjercicioVentasMes(Gestion, Ano))
        ' Only the twelfth month changes, from 12 to 120, which the mes12 column shows.
        Assert.Equal(1, oModifica.ActualizaVentasMes(Gestion, Ano, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 120))
        Assert.Equal(120D, CDec(Escalar("SELECT mes12 FROM ventasmes WHERE ejercicio = @p0", Ano)))
        Assert.Equal(1, oBorra.BorraVentasMes(Gestion, Ano))
        Assert.Equal(0, oLee.LeeEjercicioVentasMes(Gestion, Ano))
    End Sub
End Class
