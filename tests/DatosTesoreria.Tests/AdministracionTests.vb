Imports Zalrera.Datos

''' <summary>
''' Whether a procedure is there, the first and last identity of a table, an amortization plan's
''' entry, an accounting concept's code, the lines of the balance-sheet configurations, a stock row's
''' December credit and the balance of a range of accounts.
''' </summary>
Public Class AdministracionTests

    <Fact>
    Public Sub ExisteProcedimientoDiceSiLaBaseDeGestionTieneElProcedimiento()
        Dim Lee As New Existe
        ' The check gives 1 for a procedure the gestion database has and 0 for a name it lacks.
        Assert.Equal(1, Lee.ExisteProcedimiento(Gestion, "gestion_NuevoCobro"))
        Assert.Equal(0, Lee.ExisteProcedimiento(Gestion, "gestion_NoExiste"))
    End Sub

    <Fact>
    Public Sub ElPrimerYElUltimoCodigoDeUnaTablaSonLosDeSuIdentidad()
        Dim Lee As New Existe
        ' Llama returns the new transfer's code, and the reference carries a random number of the
        ' test's own.
        Dim Codigo As Integer = Llama(Gestion, New Crea, "NuevaTransferencia", "referencia", "TR-" & NuevoId())
        ' The table's last code is the identity just given out, so it equals the new transfer's
        ' code.
        Assert.Equal(Codigo, Lee.LeeUltimoCodigoTabla(Gestion, "transferencia"))
        ' The first code of the table is asserted to be 1.
        Assert.Equal(1, Lee.LeePrimerCodigoTabla(Gestion, "transferencia"))
        ' An unknown table gives 0 rather than an error.
        Assert.Equal(0, Lee.LeeUltimoCodigoTabla(Gestion, "noexiste"))
        Assert.Equal(1, New Borra().BorraTransferencia(Gestion, Codigo))
    End Sub

    <Fact>
    Public Sub UnaEntradaDelPlanDeAmortizacionSeCambiaEnContabilidad()
        Dim Bien As Integer = NuevoId(1, 30000)
        ' NuevoPlanAmortizacion writes to the accounting database and returns the entry's code;
        ' the asset code is stored in the codigo column, as the next check shows.
        Dim Entrada As Integer = New Crea().NuevoPlanAmortizacion(Contabilidad, Bien, New Date(2026, 12, 31), 10, 500, 0, False, 500)
        Assert.True(Entrada > 0)
        Assert.Equal(Bien, CInt(Escalar(Contabilidad, "SELECT codigo FROM planamortizacion WHERE idcodigo = @p0", Entrada)))
        ' The update rewrites the entry in place, and the amount moves from 500 to 520.
        Assert.Equal(1, New Modifica().ActualizaPlanAmortizacion(Contabilidad, Entrada, New Date(2026, 12, 31), 10, 520, 20, True, 1020))
        Assert.Equal(520D, CDec(Escalar(Contabilidad, "SELECT importe FROM planamortizacion WHERE idcodigo = @p0", Entrada)))
        Assert.Equal(1, New Borra().BorraPlanAmortizacion(Contabilidad, Entrada))
    End Sub

    <Fact>
    Public Sub UnConceptoPasadoEl32767DevuelveSuCodigo()
        ' conceptos numbers its rows by identity: once past 32767, NuevoConcepto still returns the new code.
        Dim Actual As Object = Escalar(Contabilidad, "SELECT IDENT_CURRENT('conceptos')")
        ' When IDENT_CURRENT gives NULL or a value under 32767, the identity is reseeded to 32767,
        ' so the next concept takes a code above the 16-bit Short maximum.
        If IsDBNull(Actual) OrElse CInt(Actual) < 32767 Then Escalar(Contabilidad, "DBCC CHECKIDENT ('conceptos', RESEED, 32767)")
        Dim Nombre As String = "Concepto " & NuevoId()
        Dim Codigo As Integer = New Crea().NuevoConcepto(Contabilidad, Nombre)
        Assert.True(Codigo > 32767)
        ' Trim allows for trailing spaces in the stored name.
        Assert.Equal(Nombre, New Existe().NombreConcepto(Contabilidad, Codigo).Trim())
    End Sub

    <Fact>
    Public Sub ElUltimoAsientoDeUnEjercicioSinAsientosEsCero()
        ' A year from 3000 to 9999 is first checked to have no entries, so UltimoAsiento must
        ' answer 0.
        Dim Ejercicio As Integer = NuevoId(3000, 9999)
        Assert.Equal(0, CInt(Escalar(Contabilidad, "SELECT COUNT(*) FROM asientos WHERE ejercicio = @p0", Ejercicio)))
        Assert.Equal(0, New Existe().UltimoAsiento(Contabilidad, Ejercicio))
    End Sub

    <Fact>
    Public Sub LasLineasDeLosBalancesConfiguradosSeGuardanEnContabilidad()
        Dim Registro As Integer = NuevoId(1, 30000)
        Dim Crea As New Crea
        ' Both balance configurations share the same Registro so that each row can be found by it;
        ' the account list is stored as the comma-separated text given.
        Assert.Equal(1, Crea.NuevobalanceS(Contabilidad, "Activo", 1, 2026, "A) Activo no corriente", 1, 0, "+", "20,21,22", Registro, "01/01/2026"))
        Assert.Equal(1, Crea.NuevobalanceS2(Contabilidad, "Pasivo", 2, 2026, "A) Patrimonio neto", 1, 0, "-", "10,11", Registro, "01/01/2026"))
        Assert.Equal("20,21,22", CStr(Escalar(Contabilidad, "SELECT cuentas FROM configbs WHERE registro = @p0", Registro)))
        Assert.Equal("A) Patrimonio neto", CStr(Escalar(Contabilidad, "SELECT texto FROM configbs2 WHERE registro = @p0", Registro)))
    End Sub

    <Fact>
    Public Sub ElHaberBDeDiciembreDeUnaExistenciaSeGuardaComoSeDa()
        Dim Ejercicio As Integer = NuevoId(3000, 9999)
        Dim Cuenta As String = "300" & NuevoId(100000, 999999)
        ' Only the year, account and description are named; every other argument takes its default
        ' through Llama.
        Llama(Contabilidad, New Crea, "NuevoExistencia", "ejercicio", Ejercicio, "Cuenta", Cuenta, "descripcion", "Existencia de prueba")
        Try
            ' The values 110.25 and 120.75 carry decimals, so the reads below show they are stored
            ' as given and not rounded.
            Llama(Contabilidad, New Modifica, "ActualizaExistencia", "ejercicio", Ejercicio, "Cuenta", Cuenta, "ha11b", 110.25, "ha12b", 120.75)
            Assert.Equal(110.25D, CDec(Escalar(Contabilidad, "SELECT ha11b FROM existencias WHERE ejercicio = @p0 AND codigo = @p1", Ejercicio, Cuenta)))
            Assert.Equal(120.75D, CDec(Escalar(Contabilidad, "SELECT ha12b FROM existencias WHERE ejercicio = @p0 AND codigo = @p1", Ejercicio, Cuenta)))
        Finally
            ' Being in Finally, this call runs whether or not the checks pass.
            Call New Borra().BorraDeclaradosM347(Contabilidad, Ejercicio, Cuenta, 0)
        End Try
    End Sub

    <Fact>
    Public Sub ElSaldoDeUnRangoDeCuentasSumaLasCuentasHastaLaUltimaDelRango()
        ' 5720001 to 5720002 at level 7 takes both accounts and leaves out 5720003.
        Dim Dia As Date = NuevoDia()
        Dim Crea As New Crea
        Llama(Contabilidad, Crea, "NuevoApunte", "ejercicio", Dia.Year, "fecha", Dia, "apunte", 1, "idcuenta", "5720001", "debe", 100, "haber", 30)
        Llama(Contabilidad, Crea, "NuevoApunte", "ejercicio", Dia.Year, "fecha", Dia, "apunte", 2, "idcuenta", "5720002", "debe", 50, "haber", 20)
        Llama(Contabilidad, Crea, "NuevoApunte", "ejercicio", Dia.Year, "fecha", Dia, "apunte", 3, "idcuenta", "5720003", "debe", 1000, "haber", 0)
        Try
            Dim Lee As New Existe
            ' The balance is debit less credit over both accounts: (100 - 30) + (50 - 20) = 100;
            ' taking in 5720003 would make it 1100.
            Assert.Equal(100.0, Lee.LeeSaldoSCuenta(Contabilidad, "5720001", "5720002", Dia, Dia, 7, 0))
            ' Debits alone give 100 + 50 = 150, and credits alone, on the next line, give 30 + 20
            ' = 50.
            Assert.Equal(150.0, Lee.LeeSaldoSCuentaDebe(Contabilidad, "5720001", "5720002", Dia, Dia, 7, 0))
            Assert.Equal(50.0, Lee.LeeSaldoSCuentaHaber(Contabilidad, "5720001", "5720002", Dia, Dia, 7, 0))
        Finally
            Dim Borra As New Borra
            For Apunte As Integer = 1 To 3
                ' Each of the three entries is removed by year, day and entry number.
                Borra.BorraLineaApunte(Contabilidad, Dia.Year, Dia, Apunte)
            Next
        End Try
    End Sub
End Class
