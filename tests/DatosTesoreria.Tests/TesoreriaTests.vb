' Tests the treasury data layer against gestion1. Each test creates rows through Crea, mostly via
' Llama, which fills every argument the test leaves out. It reads them back through Existe, or
' through Escalar for columns no read method returns, then changes them through Modifica, deletes
' them through Borra and checks the row count each call returns. Keys come from NuevaSerie and
' NuevoId, so series-wide counts and last-number reads see only the test's own rows. Each test
' ends by deleting what it made, so its last asserts show that reads on an emptied series or
' invoice give 0.
Imports Zalrera.Datos

''' <summary>
''' Treasury: the bills a document leaves to collect and to pay, the collections and payments of an invoice,
''' remittances and bank transfers.
''' </summary>
Public Class TesoreriaTests

    <Fact>
    Public Sub UnEfectoACobrarDeUnaFacturaSeCreaSeLeeSeCambiaYSeBorra()
        Dim Serie As String = NuevaSerie(), Numero As Integer = NuevoId(), Factura As Integer = NuevoId()
        Dim Lee As New Existe
        ' Impcobrado 20 and Gastosdevolucion 3 differ from importe, so the direct reads further
        ' down can only pass if each argument lands in its own column.
        Assert.Equal(1, Llama(Gestion, New Crea, "NuevoEfectoCobrar", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero, "Centro", 1,
                              "importe", 121.5, "Impcobrado", 20, "Gastosdevolucion", 3, "FP", 2, "Nli", 1,
                              "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(1, Llama(Gestion, New Crea, "NuevoEfectoCobrar", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero + 1, "Centro", 1,
                              "importe", 50, "Nli", 2, "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))

        Assert.Equal(1, Lee.LeeEfectoCobrar(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(2, Lee.LeeRecibosCobrar(Gestion, 2026, 1, Serie, Factura))
        ' The series holds Numero and Numero + 1, so the last bill of the series must be the
        ' larger one.
        Assert.Equal(Numero + 1, Lee.UltimoEfectoCobrarVentas(Gestion, 2026, 1, Serie))
        Assert.Equal(2, Lee.UltimoEfectoFacturaCobrarVentas(Gestion, 2026, 1, Serie, Factura))
        Assert.Equal(0, Lee.UltimoEfectoFacturaCobrarVentas(Gestion, 2026, 1, Serie, Factura + 1))
        ' These columns are read straight from the table. The random series and number keep the
        ' match to the one row the test made.
        Assert.Equal(20D, CDec(Escalar(Gestion, "SELECT impcobrado FROM efectoscobrar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal(3D, CDec(Escalar(Gestion, "SELECT gastosdevolucion FROM efectoscobrar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))

        ' Marks the bill as collected and changes the payment form from 2 to 3, so the fpago read
        ' below shows that the update overwrote the value stored at creation.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaEfectoCobrar", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero, "Centro", 1,
                              "importe", 121.5, "Impcobrado", 121.5, "Cobrado", True, "FP", 3, "Nli", 1,
                              "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(121.5D, CDec(Escalar(Gestion, "SELECT impcobrado FROM efectoscobrar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal(3, CInt(Escalar(Gestion, "SELECT fpago FROM efectoscobrar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))

        Dim Borra As New Borra
        ' Each delete reports one row. Once both bills are gone, reads by bill, by invoice and by
        ' series all give 0.
        Assert.Equal(1, Borra.BorraEfectoCobrar(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(1, Borra.BorraEfectoCobrar(Gestion, 2026, 1, Serie, Numero + 1))
        Assert.Equal(0, Lee.LeeEfectoCobrar(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(0, Lee.LeeRecibosCobrar(Gestion, 2026, 1, Serie, Factura))
        Assert.Equal(0, Lee.UltimoEfectoCobrarVentas(Gestion, 2026, 1, Serie))
    End Sub

    ''' <summary>
    ''' The payable bill is created with the argument named Impcobrado and the supplier passed as
    ''' Cliente. The asserts show that these end up in imppagado and idproveedor of efectospagar.
    ''' </summary>
    <Fact>
    Public Sub UnEfectoAPagarGuardaLoPagadoEnImppagado()
        Dim Serie As String = NuevaSerie(), Numero As Integer = NuevoId(), Factura As Integer = NuevoId()
        Dim Lee As New Existe
        Assert.Equal(1, Llama(Gestion, New Crea, "NuevoEfectoPagar", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero, "Centro", 2,
                              "Cliente", 77, "importe", 300, "Impcobrado", 100, "Nli", 1,
                              "Ejerciciodoc", 2026, "Centrodoc", 2, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(1, Lee.LeeEfectoPagar(Gestion, 2026, 2, Serie, Numero))
        Assert.Equal(1, Lee.LeeRecibosPagar(Gestion, 2026, 2, Serie, Factura))
        Assert.Equal(Numero, Lee.UltimoEfectoPagarCompras(Gestion, 2026, 2, Serie))
        Assert.Equal(1, Lee.UltimoEfectoFacturaPagarCompras(Gestion, 2026, 2, Serie, Factura))
        Assert.Equal(100D, CDec(Escalar(Gestion, "SELECT imppagado FROM efectospagar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal(77, CInt(Escalar(Gestion, "SELECT idproveedor FROM efectospagar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))

        ' The update passes Impcobrado 300, and the read below expects imppagado to be 300, the
        ' full importe.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaEfectoPagar", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero, "Centro", 2,
                              "Cliente", 77, "importe", 300, "Impcobrado", 300, "Cobrado", True, "Nli", 1,
                              "Ejerciciodoc", 2026, "Centrodoc", 2, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(300D, CDec(Escalar(Gestion, "SELECT imppagado FROM efectospagar WHERE serie = @p0 AND numero = @p1", Serie, Numero)))

        Assert.Equal(1, New Borra().BorraEfectoPagar(Gestion, 2026, 2, Serie, Numero))
        Assert.Equal(0, Lee.LeeEfectoPagar(Gestion, 2026, 2, Serie, Numero))
        ' With the only bill deleted, the last line of the invoice falls back to 0.
        Assert.Equal(0, Lee.UltimoEfectoFacturaPagarCompras(Gestion, 2026, 2, Serie, Factura))
    End Sub

    ''' <summary>
    ''' Three collections point at one invoice number: two of type 4 and one of type 3. The
    ''' type-filtered read, the invoice-wide update and the type-filtered delete can then be told
    ''' apart by their counts.
    ''' </summary>
    <Fact>
    Public Sub LosCobrosDeUnaFacturaSeCuentanSeMarcanYSeBorranPorSuTipoDeDocumento()
        Dim Serie As String = NuevaSerie(), Numero As Integer = NuevoId(), Factura As Integer = NuevoId()
        Dim Lee As New Existe
        For i As Integer = 0 To 1
            Assert.Equal(1, Llama(Gestion, New Crea, "NuevoCobro", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero + i, "Centro", 1,
                                  "Cliente", 5, "importe", 60, "Gastos", 2, "Tipo", 4, "Femision", New Date(2026, 3, 1),
                                  "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))
        Next
        ' A collection of a delivery note (type 3) with the same number is not one of the invoice's.
        Assert.Equal(1, Llama(Gestion, New Crea, "NuevoCobro", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero + 2, "Centro", 1,
                              "Tipo", 3, "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))

        ' Neither creation nor, further down, ActualizaCobro fills documento; it stays an empty
        ' string.
        Assert.Equal("", CStr(Escalar(Gestion, "SELECT documento FROM cobros WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal(1, Lee.LeeCobro(Gestion, 2026, 1, Serie, Numero))
        Assert.Equal(Numero + 2, Lee.UltimoCobroTesoreriaVentas(Gestion, 2026, 1, Serie))
        Assert.Equal(2, Lee.LeeCobroFacturaCliente(Gestion, 2026, 1, Serie, Factura, 4))
        Assert.Equal(1, Lee.LeeCobroFacturaCliente(Gestion, 2026, 1, Serie, Factura, 3))

        ' The invoice-wide update reports 3 rows, so it touches collections of both types. The
        ' count below checks that all three carry cobrado = 1 and the new femision.
        Assert.Equal(3, New Modifica().ActualizaCobroFactura(Gestion, 2026, Serie, Factura, 1, New Date(2026, 4, 15), True))
        Assert.Equal(3, CInt(Escalar(Gestion, "SELECT COUNT(*) FROM cobros WHERE serie = @p0 AND cobrado = 1 AND femision = @p1", Serie, New Date(2026, 4, 15))))
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaCobro", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero + 2, "Centro", 1,
                              "Impcobrado", 9.75, "Gastos", 3, "Tipo", 3, "Ejerciciodoc", 2026, "Centrodoc", 1, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(9.75D, CDec(Escalar(Gestion, "SELECT impcobrado FROM cobros WHERE serie = @p0 AND numero = @p1", Serie, Numero + 2)))
        Assert.Equal("", CStr(Escalar(Gestion, "SELECT documento FROM cobros WHERE serie = @p0 AND numero = @p1", Serie, Numero + 2)))

        Dim Borra As New Borra
        ' Deleting by invoice and type 4 removes just the two type-4 rows. The type-3 one has to
        ' be deleted by its own number before the series reads as empty.
        Assert.Equal(2, Borra.BorraCobroFactura(Gestion, 2026, 1, Serie, Factura, 4))
        Assert.Equal(0, Lee.LeeCobroFacturaCliente(Gestion, 2026, 1, Serie, Factura, 4))
        Assert.Equal(1, Borra.BorraCobro(Gestion, 2026, 1, Serie, Numero + 2))
        Assert.Equal(0, Lee.UltimoCobroTesoreriaVentas(Gestion, 2026, 1, Serie))
    End Sub

    ''' <summary>
    ''' Three payments of one invoice: the first of type 9, the other two of type 8. The per-type
    ''' reads then give 1 and 2, while LeeCobroFacturaProveedor counts all 3 whatever their type.
    ''' </summary>
    <Fact>
    Public Sub LosPagosDeUnaFacturaDeProveedorSeCreanSeLeenSeMarcanYSeBorran()
        Dim Serie As String = NuevaSerie(), Numero As Integer = NuevoId(), Factura As Integer = NuevoId()
        Dim Lee As New Existe, Borra As New Borra
        For i As Integer = 0 To 2
            Assert.Equal(1, Llama(Gestion, New Crea, "NuevoPago", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero + i, "Centro", 3,
                                  "Cliente", 8, "importe", 40, "Gastos", 2, "Tipo", If(i = 0, 9, 8), "Ejerciciodoc", 2026, "Centrodoc", 3, "Seriedoc", Serie,
                                  "numerodoc", Factura))
        Next
        Assert.Equal("", CStr(Escalar(Gestion, "SELECT documento FROM pagos WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal(1, Lee.LeePago(Gestion, 2026, 3, Serie, Numero))
        Assert.Equal(Numero + 2, Lee.UltimoPagoTesoreriaCompras(Gestion, 2026, 3, Serie))
        Assert.Equal(1, Lee.LeePagoFacturaProveedor(Gestion, 2026, 3, Serie, Factura, 9))
        Assert.Equal(2, Lee.LeePagoFacturaProveedor(Gestion, 2026, 3, Serie, Factura, 8))
        Assert.Equal(3, Lee.LeeCobroFacturaProveedor(Gestion, 2026, 3, Serie, Factura))

        ' Rewrites the type-9 payment with importe 45. documento still reads as an empty string
        ' afterwards.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaPago", "Ejercicio", 2026, "Serie", Serie, "Numero", Numero, "Centro", 3,
                              "Cliente", 8, "importe", 45, "Gastos", 3, "Tipo", 9, "Ejerciciodoc", 2026, "Centrodoc", 3, "Seriedoc", Serie, "numerodoc", Factura))
        Assert.Equal(45D, CDec(Escalar(Gestion, "SELECT importe FROM pagos WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        Assert.Equal("", CStr(Escalar(Gestion, "SELECT documento FROM pagos WHERE serie = @p0 AND numero = @p1", Serie, Numero)))
        ' Reports 3 rows, one per payment of the invoice whatever its type. The count below checks
        ' cobrado on the whole series.
        Assert.Equal(3, New Modifica().ActualizaPagoFactura(Gestion, 2026, Serie, Factura, 3, New Date(2026, 5, 2), True))
        Assert.Equal(3, CInt(Escalar(Gestion, "SELECT COUNT(*) FROM pagos WHERE serie = @p0 AND cobrado = 1", Serie)))

        ' After removing the type-9 payment (Numero) and then Numero + 2, only Numero + 1 is left.
        ' That is why the invoice-wide read gives 1 and the next delete removes exactly one row.
        Assert.Equal(1, Borra.BorraPagoFactura(Gestion, 2026, 3, Serie, Factura, 9))
        Assert.Equal(1, Borra.BorraPago(Gestion, 2026, 3, Serie, Numero + 2))
        Assert.Equal(1, Lee.LeeCobroFacturaProveedor(Gestion, 2026, 3, Serie, Factura))
        Assert.Equal(1, Borra.BorraCobroFacturaProveedor(Gestion, 2026, 3, Serie, Factura))
        Assert.Equal(0, Lee.LeePago(Gestion, 2026, 3, Serie, Numero + 1))
        Assert.Equal(0, Lee.UltimoPagoTesoreriaCompras(Gestion, 2026, 3, Serie))
    End Sub

    ''' <summary>
    ''' The header's number comes back from NuevoRemesa1, so the fixed series "R" does not clash
    ''' with other runs. Lines are keyed by that number.
    ''' </summary>
    <Fact>
    Public Sub UnaRemesaTomaSuNumeroYSusLineasSeNumeranSeCambianYSeBorran()
        Dim Crea As New Crea, Lee As New Existe, Borra As New Borra
        Dim Remesa As Integer = Llama(Gestion, Crea, "NuevoRemesa1", "Ejercicio", 2026, "Centro", 1, "Serie", "R", "descripcion", "Remesa de marzo",
                                      "Banco", 2, "Importe", 150)
        Assert.True(Remesa > 0)
        Assert.Equal(1, Lee.LeeRemesa(Gestion, Remesa))
        Assert.Equal(0, Lee.UltimaLineaRemesa2(Gestion, Remesa))
        For Nli As Integer = 1 To 2
            Assert.Equal(1, Llama(Gestion, Crea, "NuevoRemesaL", "Ejercicio", 2026, "centro", 1, "serie", "R", "numero", Remesa, "Nli", Nli,
                                  "Cliente", 10 + Nli, "Cobrado", 75, "seriedoc", "F", "numerodoc", 500 + Nli))
        Next
        Assert.Equal(2, Lee.UltimaLineaRemesa2(Gestion, Remesa))

        ' Changes the description of the header. The direct read checks that the update wrote the
        ' new text.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaRemesa1", "Ejercicio", 2026, "Centro", 1, "Serie", "R", "Numero", Remesa,
                              "descripcion", "Remesa de abril", "nRecibos", 2, "Banco", 2, "Importe", 150, "pagado", True))
        Assert.Equal("Remesa de abril", CStr(Escalar(Gestion, "SELECT descripcion FROM remesa WHERE numero = @p0", Remesa)))
        ' The line's Cobrado argument goes from 75 to 80, and the read shows it stored in the
        ' impcobrado column of remesa2.
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaRemesa2", "Ejercicio", 2026, "centro", 1, "serie", "R", "numero", Remesa, "Nli", 2,
                              "Cliente", 12, "Cobrado", 80, "pagado", True, "seriedoc", "F", "numerodoc", 502))
        Assert.Equal(80D, CDec(Escalar(Gestion, "SELECT impcobrado FROM remesa2 WHERE numero = @p0 AND nli = 2", Remesa)))

        Assert.Equal(1, Borra.BorraLineaRemesa(Gestion, Remesa, 2))
        Assert.Equal(1, Lee.UltimaLineaRemesa2(Gestion, Remesa))
        Assert.Equal(1, Borra.BorraLineaRemesa(Gestion, Remesa, 1))
        Assert.Equal(1, Borra.RemesaC(Gestion, Remesa))
        Assert.Equal(0, Lee.LeeRemesa(Gestion, Remesa))
    End Sub

    <Fact>
    Public Sub UnaTransferenciaTomaSuCodigoSeCambiaYSeBorra()
        ' NuevaTransferencia returns the new row's idcodigo, which every later call and read uses
        ' as its key.
        Dim Codigo As Integer = Llama(Gestion, New Crea, "NuevaTransferencia", "Fecha", New Date(2026, 6, 1), "idbanco", 3, "referencia", "TR-1",
                                      "importe", 1200, "nombre", "Talleres Sur", "ccc", "ES0012345678")
        Assert.True(Codigo > 0)
        Assert.Equal("TR-1", CStr(Escalar(Gestion, "SELECT referencia FROM transferencia WHERE idcodigo = @p0", Codigo)))
        Assert.Equal(1, Llama(Gestion, New Modifica, "ActualizaTransferencia", "Codigo", Codigo, "Fecha", New Date(2026, 6, 2), "idbanco", 3,
                              "referencia", "TR-1", "importe", 1250, "nombre", "Talleres Sur", "idestado", 2))
        Assert.Equal(1250D, CDec(Escalar(Gestion, "SELECT importe FROM transferencia WHERE idcodigo = @p0", Codigo)))
        Assert.Equal(1, New Borra().BorraTransferencia(Gestion, Codigo))
        ' A second delete of the same code finds no row and reports 0.
        Assert.Equal(0, New Borra().BorraTransferencia(Gestion, Codigo))
    End Sub
End Class
