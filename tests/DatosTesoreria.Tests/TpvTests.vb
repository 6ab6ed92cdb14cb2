Imports Zalrera.Datos

''' <summary>The till's terminals and shifts, and a ticket's header, collection and totals.</summary>
Public Class TpvTests

    <Fact>
    Public Sub UnTerminalYUnTurnoTomanSuCodigoSeLeenYSeCambian()
        Dim Crea As New Crea, Lee As New Existe, Modifica As New Modifica
        Dim Terminal As Integer = Crea.NuevoTerminal(Gestion, "Barra", True, 2, New Date(2000, 1, 1, 8, 0, 0), New Date(2000, 1, 1, 16, 0, 0), 1, 1)
        Assert.True(Terminal > 0)
        Assert.Equal("Barra", Lee.NombreTerminal(Gestion, Terminal).Trim())
        Assert.Equal(1, Modifica.ActualizaTerminal(Gestion, Terminal, "Barra 2", True, 2, New Date(2000, 1, 1, 8, 0, 0), New Date(2000, 1, 1, 15, 0, 0), 3, 1))
        Assert.Equal("Barra 2", Lee.NombreTerminal(Gestion, Terminal).Trim())
        Assert.Equal(CInt(Escalar(Gestion, "SELECT MIN(idcodigo) FROM terminal WHERE defecto = 1")), Lee.LeeTerminalDefecto(Gestion))

        Dim Turno As Integer = Crea.NuevoTurno(Gestion, "Mañana", New Date(2000, 1, 1, 7, 0, 0), New Date(2000, 1, 1, 15, 0, 0))
        Assert.True(Turno > 0)
        Assert.Equal("Mañana", Lee.NombreTurno(Gestion, Turno).Trim())
        Assert.Equal(1, Modifica.ActualizaTurno(Gestion, Turno, "Tarde", New Date(2000, 1, 1, 15, 0, 0), New Date(2000, 1, 1, 23, 0, 0)))
        Assert.Equal("Tarde", Lee.NombreTurno(Gestion, Turno).Trim())
        Assert.Equal(New Date(2000, 1, 1, 23, 0, 0), CDate(Escalar(Gestion, "SELECT hastafec FROM turno WHERE idcodigo = @p0", Turno)))
    End Sub

    <Fact>
    Public Sub UnTicketSeCobraYSusTotalesSumanSusLineas()
        Dim Serie As String = NuevaSerie(), Numero As Integer = NuevoId(), Dia As Date = NuevoDia()
        Dim Crea As New Crea, Lee As New Existe
        Dim PorPeso As String = "TP" & Numero, PorUnidad As String = "TU" & Numero
        Llama(Gestion, Crea, "NuevoArticulo", "Codigo", PorPeso, "Descripcion", "Queso", "FormaVenta", 2)
        Llama(Gestion, Crea, "NuevoArticulo", "Codigo", PorUnidad, "Descripcion", "Pan", "FormaVenta", 1)

        Assert.Equal(1, Crea.NuevoTicket1(Gestion, 2026, 1, Serie, Numero, idcliente:=31, Fecha:=Dia))
        Llama(Gestion, Crea, "NuevoTicketL", "Ejercicio", 2026, "Centro", 1, "Serie", Serie, "Numero", Numero, "Nli", 1, "Articulo", PorPeso,
              "Cantidad", 2, "Precio", 10, "Dto", 10, "Iva", 1)
        Llama(Gestion, Crea, "NuevoTicketL", "Ejercicio", 2026, "Centro", 1, "Serie", Serie, "Numero", Numero, "Nli", 2, "Articulo", PorUnidad,
              "Cantidad", 3, "Precio", 1.5, "Iva", 1)
        Llama(Gestion, Crea, "NuevoTicketL", "Ejercicio", 2026, "Centro", 1, "Serie", Serie, "Numero", Numero, "Nli", 3, "Articulo", PorUnidad,
              "Cantidad", 1, "Precio", 4, "Iva", 2)

        Assert.Equal(1, Lee.LeeTicketCliente(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(0, Lee.LeeTicketCliente(Gestion, 2026, 1, Serie, Numero + 1))
        Assert.Equal(26.5, Lee.CalculaImporteTotalTicket(Gestion, 2026, 1, Serie, Numero), 6)
        Assert.Equal(18.0, Lee.TotalTipoTickets(Gestion, 2026, 1, Serie, Numero, 1, 2), 6)
        Assert.Equal(4.5, Lee.TotalTipoTickets(Gestion, 2026, 1, Serie, Numero, 1, 1), 6)
        Assert.Equal(4.0, Lee.TotalTipoTickets(Gestion, 2026, 1, Serie, Numero, 2, 1), 6)
        Assert.Equal(1, Lee.LeeTicketsAbiertos(Gestion, Dia, Dia.AddDays(1), False))
        Assert.Equal(0, Lee.LeeTicketsAbiertos(Gestion, Dia, Dia.AddDays(1), True))

        Assert.Equal(1, New Modifica().ActualizaImporteEntregado(Gestion, 2026, 1, Serie, Numero, 10, 6))
        Assert.Equal(0, New Modifica().ActualizaImporteEntregado(Gestion, 2026, 1, Serie, Numero, 10, 4))
        Assert.Equal(10.0, Lee.CalculaEntregadoTotalTicket(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaCobroTicket", "Ejercicio", 2026, "Centro", 1, "Serie", Serie, "Numero", Numero,
                              "idcliente", 31, "Idfpago", 1, "Fecha", Dia, "Entregado", 30, "pagado", True, "caja", 2, "bi1", 22.5, "bi2", 4))
        Assert.Equal(30.0, Lee.CalculaEntregadoTotalTicket(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(2, CInt(Escalar(Gestion, "SELECT caja FROM tickets WHERE serie = @p0 AND numero = @p1", Serie, Numero)))

        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaTickets1", "Ejercicio", 2026, "Centro", 1, "Serie", Serie, "Numero", Numero,
                              "idcliente", 31, "Fecha", Dia, "Entregado", 30, "pagado", True, "Observaciones", "Cerrado", "estado", 1))
        Assert.Equal(1, Lee.LeeTicketsAbiertos(Gestion, Dia, Dia.AddDays(1), True))
        Assert.Equal("Cerrado", CStr(Escalar(Gestion, "SELECT observaciones FROM tickets WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
    End Sub

    <Fact>
    Public Sub LasSeccionesDelTpvSonLasVisiblesEnEl()
        Dim Crea As New Crea
        Crea.NuevaSeccion(Gestion, "Bebidas " & NuevoId(), True, True, "")
        Crea.NuevaSeccion(Gestion, "Almacén " & NuevoId(), True, False, "")
        Assert.Equal(CInt(Escalar(Gestion, "SELECT COUNT(*) FROM seccion WHERE visibletpv = 1")), New Existe().LeeSeccionesTPV(Gestion))
    End Sub
End Class
