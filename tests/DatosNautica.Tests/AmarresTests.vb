''' <summary>
''' Moorings and the dry marina (Tablas' block GestionDatosNautica) through Zalrera.Datos, as a program calls it:
''' each test creates its rows with codes of its own, reads them back through the Existe methods, changes and
''' deletes them.
''' </summary>
Public Class AmarresTests

    <Fact>
    Public Sub UnAmarreSeEncuentraPorPuertoPantalanYNumeroSeCambiaYSeBorra()
        ' Both codes are random with no table check; the pontoon is kept between 1 and 999 while
        ' the port takes the default range.
        Dim Puerto As Integer = NuevoId(), Pantalan As Integer = NuevoId(1, 1000)
        ' Llama fills the other arguments with 0, "", False or 1-1-2000 and converts 12.5 to the
        ' declared type of eslora; the result is the new mooring's code.
        Dim Id As Integer = CInt(Llama(oCrea, "NuevoAmarre", "numeroamarre", "A-1", "idpuerto", Puerto, "pantalan", Pantalan, "eslora", 12.5))
        Assert.True(Id > 0)
        ' LeeExisteAmarre finds the mooring by port, number and pontoon and returns its code, or 0
        ' when any of the three differs, as with pontoon + 1.
        Assert.Equal(Id, oLee.LeeExisteAmarre(Gestion, Puerto, "A-1", Pantalan))
        Assert.Equal(0, oLee.LeeExisteAmarre(Gestion, Puerto, "A-1", Pantalan + 1))

        ' ActualizaAmarre takes the code as Registro and renames A-1 to A-2, so the old name no
        ' longer finds it and the new one returns the same code.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaAmarre", "Registro", Id, "numeroamarre", "A-2", "idpuerto", Puerto, "pantalan", Pantalan, "eslora", 14)))
        Assert.Equal(Id, oLee.LeeExisteAmarre(Gestion, Puerto, "A-2", Pantalan))
        Assert.Equal(0, oLee.LeeExisteAmarre(Gestion, Puerto, "A-1", Pantalan))
        Assert.Equal(14.0, CDbl(Escalar("SELECT eslora FROM amarre WHERE idcodigo = @p0", Id)))

        ' After the delete, the lookup by the current name gives 0.
        Assert.Equal(1, oBorra.BorraAmarre(Gestion, Id))
        Assert.Equal(0, oLee.LeeExisteAmarre(Gestion, Puerto, "A-2", Pantalan))
    End Sub

    <Fact>
    Public Sub UnaReservaOcupaLosDiasDelAmarreYAlBorrarseLosDejaLibres()
        Dim Puerto As Integer = NuevoId(), Dia As New Date(2031, 7, 14)
        ' The reservation is made through Llama, and its code ties the booked day below to it.
        Dim Reserva As Integer = CInt(Llama(oCrea, "NuevoReservaAmarre", "numeroamarre", "R-1", "idpuerto", Puerto, "pantalan", 3))
        ' One day is booked for mooring R-1 at this port and pontoon 3; the lookup returns the
        ' reservation code, and 0 for the next day or for another mooring name.
        Assert.Equal(1, oCrea.NuevoBookingAmarre(Gestion, 0, Dia, "R-1", Reserva, Puerto, 3, 0))
        Assert.Equal(Reserva, oLee.LeeDiaBookingAmarre(Gestion, 0, Dia, "R-1", 0, Puerto, 3, 0))
        Assert.Equal(0, oLee.LeeDiaBookingAmarre(Gestion, 0, Dia.AddDays(1), "R-1", 0, Puerto, 3, 0))
        Assert.Equal(0, oLee.LeeDiaBookingAmarre(Gestion, 0, Dia, "R-2", 0, Puerto, 3, 0))

        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaReservaAmarre", "Registro", Reserva, "numeroamarre", "R-1", "Observaciones", "tres noches")))
        Assert.Equal("tres noches", CStr(Escalar("SELECT observaciones FROM reservaamarre WHERE idcodigo = @p0", Reserva)))

        ' Deleting the reservation also frees its booked day, as the day lookup then returns 0; a
        ' second delete finds nothing and returns 0.
        Assert.Equal(1, oBorra.BorraReservaAmarre(Gestion, Reserva))
        Assert.Equal(0, oLee.LeeDiaBookingAmarre(Gestion, 0, Dia, "R-1", 0, Puerto, 3, 0))
        Assert.Equal(0, oBorra.BorraReservaAmarre(Gestion, Reserva))
    End Sub

    <Fact>
    Public Sub UnHuecoDeLaMarinaSecaSeBloqueaYSeBorraConSuEstanteria()
        Dim Tipo As Integer = NuevoId(1, 30000), Codigo As String = "E" & NuevoId()
        ' The shelving is keyed by type, 2 and code; its ninth argument, 7, is what
        ' LeeTipoEstanteria returns.
        Dim Id As Integer = oCrea.NuevoEstanteria(Gestion, Tipo, 2, Codigo, 4, 3, 2.5, 6, 7, 1, 0, 0, False, 1000)
        Assert.True(Id > 0)
        Assert.Equal(1, oLee.LeeEstanteria(Gestion, Tipo, 2, Codigo))
        ' The same type and code with 3 in place of 2 finds nothing.
        Assert.Equal(0, oLee.LeeEstanteria(Gestion, Tipo, 3, Codigo))
        Assert.Equal(Id, oLee.LeeCodigoEstanteria(Gestion, Tipo, 2, Codigo))
        Assert.Equal(7, oLee.LeeTipoEstanteria(Gestion, Tipo, 2, Codigo))
        Assert.Equal(Codigo, oLee.NombreMarinaSeca(Gestion, Id))
        ' The update takes the code first, which shifts the type-of-shelf value to tenth place; it
        ' goes from 7 to 8.
        Assert.Equal(1, oModifica.ActualizaEstanteria(Gestion, Id, Tipo, 2, Codigo, 4, 3, 2.5, 6, 8, 1, 0, 0, False, 1000))
        Assert.Equal(8, oLee.LeeTipoEstanteria(Gestion, Tipo, 2, Codigo))

        Assert.True(oCrea.NuevoHueco(Gestion, Tipo, 2, Codigo, False, "ART", "Hueco uno", "H1", 1) > 0)
        ' The slot was made with its flag False, which reads 0; after the update with True it
        ' reads 1. An unknown slot H2, and H1 once deleted, also read 0, so 0 alone does not show
        ' the slot exists.
        Assert.Equal(0, oLee.LeeHuecoBloqueado(Gestion, Tipo, 2, Codigo, "H1"))
        Assert.Equal(1, oModifica.ActualizaHueco(Gestion, Tipo, 2, Codigo, True, "ART", "Hueco uno", "H1", 1))
        Assert.Equal(1, oLee.LeeHuecoBloqueado(Gestion, Tipo, 2, Codigo, "H1"))
        Assert.Equal(0, oLee.LeeHuecoBloqueado(Gestion, Tipo, 2, Codigo, "H2"))
        Assert.Equal(1, oBorra.BorraHueco(Gestion, Tipo, 2, Codigo, "H1"))
        Assert.Equal(0, oLee.LeeHuecoBloqueado(Gestion, Tipo, 2, Codigo, "H1"))

        ' Deleting the shelving by its code leaves both lookups by type, 2 and code at 0.
        Assert.Equal(1, oBorra.BorraEstanteria(Gestion, Id))
        Assert.Equal(0, oLee.LeeEstanteria(Gestion, Tipo, 2, Codigo))
        Assert.Equal(0, oLee.LeeCodigoEstanteria(Gestion, Tipo, 2, Codigo))
    End Sub

    <Fact>
    Public Sub LaTarifaDeUnAmarreSeCopiaAOtroAnoYCadaAnoSeCambiaYSeBorraAparte()
        ' Years stay between 3000 and 8999, so Ano + 2 is still a plausible year; the mooring
        ' stays below 30000.
        Dim Ano As Integer = NuevoId(3000, 9000), Amarre As Integer = NuevoId(1, 30000), Tarifa As Integer = NuevoId()
        Assert.Equal(1, CInt(Llama(oCrea, "NuevaTarifaAmarre", "idcodigo", Tarifa, "refamarre", Amarre, "ejercicio", Ano, "taltadia", 50)))
        ' The copy takes the tariff of year Ano and mooring Amarre onto year Ano + 1 and mooring
        ' Amarre + 1; copying from Amarre + 1 in year Ano finds no source and returns 0.
        Assert.Equal(1, oCrea.NuevoCopiaTarifaAmarre(Gestion, Ano, Amarre, Ano + 1, Amarre + 1))
        Assert.Equal(50D, CDec(Escalar("SELECT taltadia FROM tarifaamarre WHERE ejercicio = @p0 AND refamarre = @p1", Ano + 1, Amarre + 1)))
        Assert.Equal(0, oCrea.NuevoCopiaTarifaAmarre(Gestion, Ano, Amarre + 1, Ano + 2, Amarre))

        ' The copy keeps idcodigo Tarifa, so one code now has two rows; the update picks the Ano +
        ' 1 row, which becomes 60 while the Ano row stays 50.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaTarifaAmarre", "idcodigo", Tarifa, "refamarre", Amarre + 1, "ejercicio", Ano + 1, "taltadia", 60)))
        Assert.Equal(60D, CDec(Escalar("SELECT taltadia FROM tarifaamarre WHERE ejercicio = @p0 AND idcodigo = @p1", Ano + 1, Tarifa)))
        Assert.Equal(50D, CDec(Escalar("SELECT taltadia FROM tarifaamarre WHERE ejercicio = @p0 AND idcodigo = @p1", Ano, Tarifa)))

        ' BorraTarifaAmarre deletes by year only: after removing year Ano, one row with this code
        ' still remains.
        Assert.Equal(1, oBorra.BorraTarifaAmarre(Gestion, Ano))
        Assert.Equal(1, CInt(Escalar("SELECT COUNT(*) FROM tarifaamarre WHERE idcodigo = @p0", Tarifa)))
        Assert.Equal(1, oBorra.BorraTarifaAmarre(Gestion, Ano + 1))
    End Sub

    <Fact>
    Public Sub LosPreciosDeUnDiaSeGuardanPorFechaYTipoDeAmarre()
        Dim Ano As Integer = NuevoId(3000, 9000), Tipo As Integer = NuevoId(1, 30000), Dia As New Date(2032, 8, 1)
        ' The day's prices are keyed by date and mooring type; the year is passed separately.
        Assert.Equal(1, oCrea.NuevoDiaAmarre(Gestion, Ano, Dia, "alta", 40, 25, 250, 90, 500, 9000, 900, 35, 0, 0, 0, 0, 0, 0, 0, 0, 0, "", Tipo))
        Assert.Equal(1, oLee.LeeDiaAmarre(Gestion, Dia, Tipo))
        ' Another type or the next day finds nothing.
        Assert.Equal(0, oLee.LeeDiaAmarre(Gestion, Dia, Tipo + 1))
        Assert.Equal(0, oLee.LeeDiaAmarre(Gestion, Dia.AddDays(1), Tipo))

        Assert.Equal(1, oModifica.ActualizaDiaAmarre(Gestion, Ano, Dia, "baja", 30, 20, 200, 70, 400, 8000, 800, 30, 0, 0, 0, 0, 0, 0, 0, 0, 0, "", Tipo))
        Assert.Equal("baja", CStr(Escalar("SELECT temporada FROM diaamarre WHERE fecha = @p0 AND tipoamarre = @p1", Dia, Tipo)))
        Assert.Equal(800D, CDec(Escalar("SELECT mensual FROM diaamarre WHERE fecha = @p0 AND tipoamarre = @p1", Dia, Tipo)))

        ' BorraDiasAmarre matches year and type, so year Ano + 1 removes nothing and year Ano
        ' removes the one day.
        Assert.Equal(0, oBorra.BorraDiasAmarre(Gestion, Ano + 1, Tipo))
        Assert.Equal(1, oBorra.BorraDiasAmarre(Gestion, Ano, Tipo))
        Assert.Equal(0, oLee.LeeDiaAmarre(Gestion, Dia, Tipo))
    End Sub

    <Fact>
    Public Sub LosTiposDeAmarreYLosPantalanesSeNombranYSeCambian()
        Dim Nombre As String = "Tipo " & NuevoId()
        Dim Tipo As Integer = oCrea.NuevoTipoAmarre(Gestion, Nombre)
        Assert.Equal(Nombre, oLee.LeeNombreTipoAmarre(Gestion, Tipo))
        Assert.Equal(1, oModifica.ActualizaTipoAmarre(Gestion, Tipo, Nombre & " bis"))
        Assert.Equal(Nombre & " bis", oLee.LeeNombreTipoAmarre(Gestion, Tipo))
        Assert.Equal(1, oBorra.BorraTipoAmarre(Gestion, Tipo))
        ' Once the type is deleted, its name reads back as an empty string.
        Assert.Equal("", oLee.LeeNombreTipoAmarre(Gestion, Tipo))

        ' NuevoTiposAmarres writes a different table from NuevoTipoAmarre and has a read of its
        ' own.
        Dim Tipos As Integer = oCrea.NuevoTiposAmarres(Gestion, Nombre)
        Assert.Equal(Nombre, oLee.LeeNombreTiposAmarres(Gestion, Tipos))

        Dim Pantalan As Integer = CInt(Llama(oCrea, "NuevoPantalan", "referencia", "P-" & Nombre, "nombre", "Norte", "plazas", 40))
        Assert.True(Pantalan > 0)
        ' The update repeats the other fields and adds ocupados 12, which is then read from the
        ' table.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaPantalan", "idcodigo", Pantalan, "referencia", "P-" & Nombre, "nombre", "Norte", "plazas", 40, "ocupados", 12)))
        Assert.Equal(12, CInt(Escalar("SELECT ocupados FROM pantalan WHERE idcodigo = @p0", Pantalan)))
    End Sub
End Class
