Imports Zalrera.Datos

''' <summary>Document counters and types, label counters, notes, incidents and the incidence of a document.</summary>
Public Class DocumentosTests

    <Fact>
    Public Sub UnContadorSeCreaSeLeeYSeCambia()
        ' CodigoLibre keeps drawing codes until no contador row has that tipo, so the rows this
        ' test writes share the type with no earlier row.
        Dim Tipo As Integer = CodigoLibre("contador", "tipo")
        Dim Lee As New Existe

        ' The second-last argument is True for series C here, and LeeTipoDocumento then gives a
        ' non-zero value for that series and type.
        Assert.Equal(1, New Crea().NuevoContador(Cadena, 2026, 1, "C", 0, 0, 0, 0, 0, 0, 0, Tipo, "Presupuestos", True, False))
        Assert.NotEqual(0.0, Lee.LeeTipoDocumento(Cadena, 2026, 1, "C", Tipo))
        Assert.Equal("Presupuestos", Lee.NombreTipoDocumento(Cadena, Tipo))
        ' A non-official series is stored so.
        Assert.Equal(1, New Crea().NuevoContador(Cadena, 2026, 1, "D", 0, 0, 0, 0, 0, 0, 0, Tipo, "Presupuestos", False, False))
        ' The create call reported one row for series D, yet the read gives 0.0, so what
        ' LeeTipoDocumento returns follows that flag and not merely whether the row exists.
        Assert.Equal(0.0, Lee.LeeTipoDocumento(Cadena, 2026, 1, "D", Tipo))

        ' ActualizaContador on series C sets numero to 5, renames the type to Ofertas and clears
        ' the flag; the next three asserts check each of those changes in turn.
        Assert.Equal(1, New Modifica().ActualizaContador(Cadena, 2026, 1, "C", 5, 0, 0, 0, 0, 0, 0, Tipo, "Ofertas", False, False))
        Assert.Equal(0.0, Lee.LeeTipoDocumento(Cadena, 2026, 1, "C", Tipo))
        Assert.Equal("Ofertas", Lee.NombreTipoDocumento(Cadena, Tipo))
        ' No Existe method returns numero, so the column is read from contador directly through
        ' Escalar.
        Assert.Equal(5, CInt(Escalar("SELECT numero FROM contador WHERE tipo = @p0", Tipo)))
    End Sub

    <Fact>
    Public Sub LasEtiquetasYSusContadoresSeGuardanYSeLeen()
        ' NuevoId draws a random number without looking at any table, unlike CodigoLibre.
        Dim Numero As Integer = NuevoId()
        Dim Lee As New Existe

        Assert.Equal(1, New Crea().NuevoContadorEtiqueta(Cadena, 2026, 1, "E", Numero, 3, "0001-0042", 2))
        ' The label counter is matched on every key given to the create call, the last argument 2
        ' included: reading with 1 instead of 2 returns an empty string.
        Assert.Equal("0001-0042", Lee.LeeContadorEtiqueta(Cadena, 2026, 1, "E", Numero, 3, 2))
        Assert.Equal("", Lee.LeeContadorEtiqueta(Cadena, 2026, 1, "E", Numero, 3, 1))

        ' NuevoEtiqueta has many arguments, so Llama sets only these four by name; every other one
        ' takes its Optional default, or 0, "", False or 1-1-2000, and the connection string goes
        ' first.
        Assert.Equal(1, Llama(New Crea, "NuevoEtiqueta", "nombreagencia", "Agencia " & Numero, "fecha", Date.Today, "serie", "E", "numero", CStr(Numero)))
        ' BorraEtiqueta takes no key and returns how many rows it removed, at least the one just
        ' made; afterwards the whole etiqueta table counts zero rows.
        Assert.True(New Borra().BorraEtiqueta(Cadena) >= 1)
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM etiqueta")))
    End Sub

    <Fact>
    Public Sub NotasEIncidenciasSeCreanSeLeenYSeCambian()
        Dim Nota As Integer = NuevoId()
        Dim Lee As New Existe
        Assert.Equal(1, New Crea().NuevaNota(Cadena, Nota, 1, "Llamar", Date.Today, "Cabecera", "Pie"))
        ' The note is found by its id and its text replaced; no Existe method reads notes, so the
        ' text is checked in the table.
        Assert.Equal(1, New Modifica().ActualizaNota(Cadena, Nota, 1, "Llamado", Date.Today, "Cabecera", "Pie"))
        Assert.Equal("Llamado", Escalar("SELECT texto FROM nota WHERE idnota = @p0", Nota))

        Dim Nombre As String = "Rotura " & Nota
        ' NuevoTipoIncidencia returns the new type's code, which NombreIncidencia turns back into
        ' the name that carries this test's number.
        Dim Tipo As Integer = New Crea().NuevoTipoIncidencia(Cadena, Nombre)
        Assert.Equal(Nombre, Lee.NombreIncidencia(Cadena, Tipo))
        Assert.True(New Crea().NuevoEstado(Cadena, "Abierta") > 0)

        ' The incidence is keyed by year, centre, series and number, the same key the check query
        ' below uses; ActualizaIncidencia also sets finalizada, which no assertion reads.
        Assert.Equal(1, Llama(New Crea, "NuevaIncidencia", "Ejercicio", 2026, "centro", 1, "Serie", "I", "Numero", Nota, "incidencia", Tipo, "observaciones", "Caja rota"))
        Assert.Equal(1, Llama(New Modifica, "ActualizaIncidencia", "Ejercicio", 2026, "centro", 1, "Serie", "I", "Numero", Nota, "incidencia", Tipo, "observaciones", "Caja abierta", "finalizada", True))
        Assert.Equal("Caja abierta", Escalar("SELECT observaciones FROM incidencia WHERE ejercicio = 2026 AND idcentro = 1 AND serie = 'I' AND numero = @p0", Nota))
    End Sub

    ''' <summary>A document is named by its type: 3 is a delivery note, 4 an invoice, 8 a purchase delivery note.</summary>
    <Fact>
    Public Sub UnDocumentoSeBuscaEnLaTablaDeSuTipo()
        Dim Numero As Integer = NuevoId()
        ' One number goes into both a sales and a purchase delivery note, so the same key can be
        ' looked up under type 3 and under type 8.
        Escalar("INSERT INTO albaranventas (ejercicio, idcentro, serie, numero, idcliente, estado) VALUES (2026, 1, 'D', @p0, 4321, 2)", Numero)
        Escalar("INSERT INTO albarancompras (ejercicio, idcentro, serie, numero, idproveedor) VALUES (2026, 1, 'D', @p0, 8765)", Numero)
        Dim Lee As New Existe

        ' Type 3 sends the update to the sales delivery note: incidence 17, client 4321 and state
        ' 2 all come back from that row, and type 8 gives the supplier 8765 from the purchase
        ' note.
        Assert.Equal(1, New Modifica().ActualizaIncidenciaEnDocumento(Cadena, 2026, 1, "D", Numero, 3, 17))
        Assert.Equal(17, Lee.LeeIncidenciaCliente(Cadena, 2026, 1, "D", Numero))
        Assert.Equal(4321, Lee.LeeClienteTipoDocumento(Cadena, 2026, 1, "D", Numero, 3))
        Assert.Equal(2, Lee.LeeEstadoDocumento(Cadena, 2026, 1, "D", Numero, 3))
        Assert.Equal(8765, Lee.LeeProveedorTipoDocumento(Cadena, 2026, 1, "D", Numero, 8))

        ' Type 4 points at invoices, where this number has no row, so the update reports 0 rows
        ' and the client read gives 0; a supplier read under type 3 also gives 0.
        Assert.Equal(0, New Modifica().ActualizaIncidenciaEnDocumento(Cadena, 2026, 1, "D", Numero, 4, 17))
        Assert.Equal(0, Lee.LeeClienteTipoDocumento(Cadena, 2026, 1, "D", Numero, 4))
        Assert.Equal(0, Lee.LeeProveedorTipoDocumento(Cadena, 2026, 1, "D", Numero, 3))
    End Sub

    <Fact>
    Public Sub ReinstalarElProcedimientoDelNumeroDeDocumentoDevuelveTrue()
        ' The routine may already exist in the shared database; the count of one shows the call
        ' leaves exactly one routine of that name.
        Assert.True(New Modifica().ActualizaNuevoDocumento(Cadena))
        Assert.Equal(1, CInt(Escalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = 'gestion_ActualizaNumeroDocumento'")))
    End Sub
End Class
