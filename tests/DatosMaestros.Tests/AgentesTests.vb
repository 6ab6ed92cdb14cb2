Imports Zalrera.Datos

''' <summary>An agent and the lines of its sales calls; the till's worker who signs in with an agent's password.</summary>
Public Class AgentesTests

    ''' <summary>
    ''' Only the password ties the till's worker to the agent, so the test builds a password from
    ''' the agent code and then signs in with it.
    ''' </summary>
    <Fact>
    Public Sub UnAgenteYSusGestionesSeCreanSeLeenSeCambianYSeBorran()
        ' The password is built from the agent code, so agent 1005 signs in with "clave1005" and
        ' no two test agents share a password.
        Dim Agente As Integer = CodigoLibre("agente", "idagente", 1000, 32000)
        Dim Clave As String = "clave" & Agente
        Dim Lee As New Existe
        Assert.Equal(1, Llama(New Crea, "NuevoAgente", "Idagente", Agente, "Nombre", "Ana Ruiz", "Tipo", 2, "imagen", "ana.png", "password", Clave))

        Assert.Equal("Ana Ruiz", Lee.NombreComercial(Cadena, Agente))
        ' ExisteTrabajador looks the worker up by password alone and returns the agent code; an
        ' unknown password gives 0.
        Assert.Equal(Agente, Lee.ExisteTrabajador(Cadena, Clave))
        Assert.Equal("ana.png", Lee.LeeImagenTrabajador(Cadena, Agente))
        Assert.Equal(2, Lee.LeeGrupoTrabajador(Cadena, Agente))
        Assert.Equal(0, Lee.ExisteTrabajador(Cadena, "otra" & Clave))

        ' The update passes the same password again alongside the new name.
        Assert.Equal(1, Llama(New Modifica, "ActualizaAgente", "Idagente", Agente, "Nombre", "Ana Ruiz Gil", "password", Clave))
        Assert.Equal("Ana Ruiz Gil", Lee.NombreComercial(Cadena, Agente))

        Dim Numero As Integer = NuevoId()
        Assert.Equal(1, Llama(New Crea, "NuevoGestionComercia", "ejercicio", 2026, "centro", 1, "serie", "GA", "numero", Numero, "nli", 1,
                              "observaciones", "Visita", "idagente", Agente))
        Assert.Equal(1, Lee.UltimaLineaGestionAgente2(Cadena, Agente))
        Assert.Equal(Agente, Lee.LeeGestionAgente(Cadena, 2026, 1, "GA", Numero))
        Assert.Equal(1, Llama(New Modifica, "ActualizaGestionComercial", "ejercicio", 2026, "centro", 1, "serie", "GA", "numero", Numero, "nli", 1,
                              "observaciones", "Segunda visita", "idagente", Agente))
        Assert.Equal("Segunda visita", Escalar("SELECT observaciones FROM gestionagente WHERE idagente = @p0 AND nli = 1", Agente))

        Assert.Equal(1, New Borra().BorraLineaGestionAgente(Cadena, Agente, 1))
        Assert.Equal(0, Lee.UltimaLineaGestionAgente2(Cadena, Agente))
        Assert.Equal(0, Lee.LeeGestionAgente(Cadena, 2026, 1, "GA", Numero))
    End Sub
End Class
