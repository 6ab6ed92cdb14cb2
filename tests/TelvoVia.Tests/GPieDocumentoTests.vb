Imports System.Globalization
Imports System.Threading

Public Class GPieDocumentoTests

    ''' <summary>
    ''' Looks up a direct child control by its name as key and returns its text.
    ''' </summary>
    Private Shared Function Caja(ByVal Pie As TelvoVia.GPieDocumento, ByVal Nombre As String) As String
        Return Pie.Controls(Nombre).Text
    End Function

    <Fact>
    Public Sub MuestraImportesYTiposYBorraLimpiaLosImportes()
        ' es-ES makes the comma the decimal separator for the values below.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using Pie As New TelvoVia.GPieDocumento
            Pie.TotBI = "100"
            Pie.TotIva = "21,00"
            Pie.TotFactura = "121,5"
            Pie.Portes = "0"
            Pie.IvaTipo1 = "21"
            Pie.Recargo1 = "5,2"

            Assert.Equal("100", Caja(Pie, "GTexboxTOTBI"))
            ' Traced values: "21,00" shows as "21", "121,5" stays as it is, and Portes "0" shows
            ' as an empty box.
            Assert.Equal("21", Caja(Pie, "GTexboxTOTIVA"))
            Assert.Equal("121,5", Caja(Pie, "GTexboxTOTFACTURA"))
            Assert.Equal("", Caja(Pie, "GTextBoxPortes"))
            Assert.Equal("21", Caja(Pie, "GlabelBITipo1"))
            Assert.Equal("5,2", Caja(Pie, "LabelReq1"))

            ' Borra clears the totals only; the type labels keep their text.
            Pie.Borra()

            Assert.Equal("", Caja(Pie, "GTexboxTOTBI"))
            Assert.Equal("", Caja(Pie, "GTexboxTOTIVA"))
            Assert.Equal("", Caja(Pie, "GTexboxTOTFACTURA"))
            ' Borra deja los tipos como estaban.
            Assert.Equal("21", Caja(Pie, "GlabelBITipo1"))
            Assert.Equal("5,2", Caja(Pie, "LabelReq1"))
        End Using
    End Sub

    <Fact>
    Public Sub UnTipoVacioDejaSuEtiquetaEnBlanco()
        Using Pie As New TelvoVia.GPieDocumento
            Pie.IvaTipo1 = "21"
            ' IvaTipo11 shows in GlabelIVATipo11, while IvaTipo1 shows in GlabelBITipo1.
            Pie.IvaTipo11 = "21"
            Pie.IvaTipo1 = ""
            Pie.IvaTipo11 = ""

            Assert.Equal("", Caja(Pie, "GlabelBITipo1"))
            Assert.Equal("", Caja(Pie, "GlabelIVATipo11"))
        End Using
    End Sub

End Class
