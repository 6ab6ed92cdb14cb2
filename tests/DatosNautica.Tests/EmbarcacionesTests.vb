''' <summary>
''' Boats and their nautical paperwork (Tablas' block GestionDatosNautica) through Zalrera.Datos: the boat, its
''' files and registrations numbered by year, centre and series, its applications, the titles, certificates and
''' other codes read back by name, and the procedures that keep only a row of their own.
''' </summary>
Public Class EmbarcacionesTests

    <Fact>
    Public Sub UnaEmbarcacionSeCreaSeLeeSeCambiaYSeBorra()
        ' Random codes stand for the port, owner and operator; no rows are made for them, and only
        ' the boat points at them.
        Dim Puerto As Integer = NuevoId(), Dueno As Integer = NuevoId(), Armador As Integer = NuevoId()
        ' NuevoEmbarcaciones is called by argument name, so only these fields are set; its result
        ' is the new boat's code, which is checked to be positive next.
        Dim Barco As Integer = CInt(Llama(oCrea, "NuevoEmbarcaciones", "nombre", "Nube", "marca", "Astillero", "modelo", "M-40", _
            "idpuertobase", Puerto, "idpropietario", Dueno, "idexplotador", Armador, "Timón", "rueda"))
        Assert.True(Barco > 0)
        Assert.Equal("Nube", oLee.NombreEmbarcacion(Gestion, Barco))
        ' Make and model come back joined by one space, so "Astillero" and "M-40" give "Astillero
        ' M-40".
        Assert.Equal("Astillero M-40", oLee.LeeMacaModeloEmbarcacion(Gestion, Barco))
        Assert.Equal(Puerto, oLee.LeeEPuertoBaseBarco(Gestion, Barco))
        ' No read method is used for the accented Timón column, so it is checked directly in the
        ' embarcacion table.
        Assert.Equal("rueda", CStr(Escalar("SELECT [timón] FROM embarcacion WHERE idcodigo = @p0", Barco)))

        ' The rename returns 1 for the one boat row it changes.
        Assert.Equal(1, oModifica.ActualizaCambioNombreEmbarcacion(Gestion, Barco, "Brisa"))
        Assert.Equal("Brisa", oLee.NombreEmbarcacion(Gestion, Barco))
        ' Of the three numbers, 4 lands in idlista and 3 in idzonanavegacion, as the next two
        ' reads show; the 6 is not checked.
        Assert.Equal(1, oModifica.ActualizaMatriculaEmbarcacion(Gestion, Barco, "Brisa", 6, 3, 4))
        Assert.Equal(4, CInt(Escalar("SELECT idlista FROM embarcacion WHERE idcodigo = @p0", Barco)))
        Assert.Equal(3, CInt(Escalar("SELECT idzonanavegacion FROM embarcacion WHERE idcodigo = @p0", Barco)))
        ' The full update moves the base port to Puerto + 1, and the reads after it show that both
        ' the name and the port are rewritten.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaEmbarcaciones", "Codigo", Barco, "nombre", "Sol", "idpuertobase", Puerto + 1, _
            "idpropietario", Dueno, "idexplotador", Armador)))
        Assert.Equal("Sol", oLee.NombreEmbarcacion(Gestion, Barco))
        Assert.Equal(Puerto + 1, oLee.LeeEPuertoBaseBarco(Gestion, Barco))

        Assert.Equal(1, oBorra.BorraEmbarcacion(Gestion, Barco))
        ' Once the boat is deleted, its name reads as an empty string rather than raising an
        ' error.
        Assert.Equal("", oLee.NombreEmbarcacion(Gestion, Barco))
    End Sub

    <Fact>
    Public Sub UnClienteEsDelBarcoComoPropietarioOComoExplotador()
        Dim Dueno As Integer = NuevoId(), Armador As Integer = NuevoId()
        Dim Barco As Integer = CInt(Llama(oCrea, "NuevoEmbarcaciones", "nombre", "Roca", "idpropietario", Dueno, "idexplotador", Armador))
        ' The second argument picks the role: 1 matches only the owner and 2 only the operator, so
        ' each client answers 1 in its own role and 0 in the other.
        Assert.Equal(1, oLee.LeeClienteEmbarcacion(Gestion, 1, Dueno, Barco))
        Assert.Equal(0, oLee.LeeClienteEmbarcacion(Gestion, 1, Armador, Barco))
        Assert.Equal(1, oLee.LeeClienteEmbarcacion(Gestion, 2, Armador, Barco))
        Assert.Equal(0, oLee.LeeClienteEmbarcacion(Gestion, 2, Dueno, Barco))
        ' A boat code with no row gives 0, even for its owner's code.
        Assert.Equal(0, oLee.LeeClienteEmbarcacion(Gestion, 1, Dueno, Barco + 1))
        oBorra.BorraEmbarcacion(Gestion, Barco)
    End Sub

    <Fact>
    Public Sub LosExpedientesYLasMatriculacionesSeNumeranPorAnoCentroYSerie()
        ' A year from 3000 to 9000 holds no other test's files, so the last number starts at 0.
        Dim Ano As Integer = NuevoId(3000, 9000), Expediente As Integer = NuevoId()
        Assert.Equal(0, oLee.UltimoExpediente(Gestion, Ano, 1, "EX", 0))
        Assert.Equal(1, CInt(Llama(oCrea, "NuevoExpediente", "idcodigo", Expediente, "ejercicio", Ano, "idcentro", 1, "serie", "EX", "numero", 5, "descripcion", "Alta")))
        ' The last number is the highest one stored for that year, centre and series: 5 here, and
        ' 0 for centre 2, which has none.
        Assert.Equal(5, oLee.UltimoExpediente(Gestion, Ano, 1, "EX", 0))
        Assert.Equal(0, oLee.UltimoExpediente(Gestion, Ano, 2, "EX", 0))
        ' The document check answers 1 only for a number that exists: 5 is there and 6 is not.
        Assert.Equal(1, oLee.LeeDocumentoExpediente(Gestion, Ano, 1, "EX", 5))
        Assert.Equal(0, oLee.LeeDocumentoExpediente(Gestion, Ano, 1, "EX", 6))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaExpediente", "idcodigo", Expediente, "ejercicio", Ano, "idcentro", 1, "serie", "EX", "numero", 5, "descripcion", "Cambio")))
        Assert.Equal("Cambio", CStr(Escalar("SELECT descripcion FROM expediente WHERE idcodigo = @p0", Expediente)))
        Assert.Equal(1, oBorra.BorraExpediente(Gestion, Expediente))
        ' After the delete, the same file no longer counts as present.
        Assert.Equal(0, oLee.LeeDocumentoExpediente(Gestion, Ano, 1, "EX", 5))

        Assert.Equal(0, oLee.UltimoMatriculacion(Gestion, Ano, 1, "MA", 0))
        ' Registrations are numbered apart from files: series MA, number 7, for boat 9, which is
        ' never created.
        Assert.Equal(1, CInt(Llama(oCrea, "NuevoMatriculacion", "Ejercicio", Ano, "Centro", 1, "Serie", "MA", "Numero", 7, "Buque", 9)))
        Assert.Equal(7, oLee.UltimoMatriculacion(Gestion, Ano, 1, "MA", 0))
        Assert.Equal(1, oLee.LeeDocumentoMatriculacion(Gestion, Ano, 1, "MA", 7))
        ' The series is part of the match, so EX finds nothing at number 7.
        Assert.Equal(0, oLee.LeeDocumentoMatriculacion(Gestion, Ano, 1, "EX", 7))
    End Sub

    <Fact>
    Public Sub LasSolicitudesDeUnaEmbarcacionSeLeenPorTipo()
        Dim Barco As Integer = NuevoId(), Solicitud As Integer = NuevoId()
        ' A boat with no applications reads as type 0.
        Assert.Equal(0, oLee.LeeEmbarcacionTipoSolicitud(Gestion, Barco))
        Assert.Equal(1, CInt(Llama(oCrea, "NuevoSolicitud", "idcodigo", Solicitud, "tipo", 3, "idbuque", Barco, "asunto", "Despacho")))
        Assert.Equal(1, oLee.LeeEmbarcacionSolicitud(Gestion, 3, Barco))
        Assert.Equal(0, oLee.LeeEmbarcacionSolicitud(Gestion, 4, Barco))
        Assert.Equal(3, oLee.LeeEmbarcacionTipoSolicitud(Gestion, Barco))
        ' Asked by type, the boat gives back the application's own code, and 0 for a type it has
        ' none of.
        Assert.Equal(Solicitud, oLee.LeeExpedienteEmbarcacionTipoSolicitud(Gestion, Barco, 3))
        Assert.Equal(0, oLee.LeeExpedienteEmbarcacionTipoSolicitud(Gestion, Barco, 4))

        Assert.Equal(1, oModifica.ActualizaTipoSolicitud(Gestion, Solicitud, 4))
        ' Changing the application's type changes what the boat reports.
        Assert.Equal(4, oLee.LeeEmbarcacionTipoSolicitud(Gestion, Barco))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaSolicitud", "idcodigo", Solicitud, "tipo", 4, "idbuque", Barco, "asunto", "Renovación")))
        Assert.Equal("Renovación", CStr(Escalar("SELECT asunto FROM solicitud WHERE idcodigo = @p0", Solicitud)))
        Assert.Equal(1, oBorra.BorraSolicitud(Gestion, Solicitud))
        Assert.Equal(0, oLee.LeeEmbarcacionSolicitud(Gestion, 4, Barco))
    End Sub

    <Fact>
    Public Sub LosTitulosCertificadosYDemasCodigosSeLeenPorSuNombre()
        Dim Nombre As String = "Patrón " & NuevoId()
        ' NuevoTitulo returns the new title's code, which the reads by code and by name below must
        ' both give back.
        Dim Titulo As Integer = oCrea.NuevoTitulo(Gestion, Nombre, "Mayor de edad", "", "", "", 0, False, New Date(2000, 1, 1), 0)
        Assert.Equal(Nombre, oLee.NombreTitulo(Gestion, Titulo))
        Assert.Equal(Titulo, oLee.LeeIdTitulacion(Gestion, Nombre))
        ' The name must match in full: the name with a suffix finds nothing and gives 0.
        Assert.Equal(0, oLee.LeeIdTitulacion(Gestion, Nombre & " bis"))
        Dim Certificado As Integer = oCrea.NuevoCertificado(Gestion, Nombre, "", "", "", "", 0, True, New Date(2000, 1, 1), 0)
        Assert.Equal(Certificado, oLee.LeeIdCertificado(Gestion, Nombre))

        ' The same name is used for a port, safety equipment and an inspection body, each in its
        ' own table, and it comes back through each one's name read.
        Assert.Equal(Nombre, oLee.NombrePuerto(Gestion, CInt(Llama(oCrea, "NuevoPuerto", "descripcion", Nombre, "poblacion", "Palma"))))
        Assert.Equal(Nombre, oLee.NombreEquipoSeguridad(Gestion, oCrea.NuevoEquipoSeguridad(Gestion, Nombre)))
        Assert.Equal(Nombre, oLee.NombreEntidadInspeccion(Gestion, CInt(Llama(oCrea, "NuevaEntidadInspeccion", "nombre", Nombre))))
        Dim Codigo As Integer = NuevoId()
        ' Unlike the creators above, NuevoClasificacion takes its code from the caller and returns
        ' 1 for the row it writes.
        Assert.Equal(1, oCrea.NuevoClasificacion(Gestion, Codigo, Nombre, 6))
        Assert.Equal(Nombre, oLee.LeeClasificacion(Gestion, Codigo))

        Dim Motor As Integer = oCrea.NuevoMarcaMotor(Gestion, Nombre, "V8", "", "", "", "", "")
        Assert.Equal(Nombre, oLee.NombreMarcaMotor(Gestion, Motor))
        ' Renaming the engine make keeps its code, so the name read on that code gives the new
        ' name.
        Assert.Equal(1, oModifica.ActualizaMarcaMotor(Gestion, Motor, Nombre & " bis", "V8", "", "", "", "", ""))
        Assert.Equal(Nombre & " bis", oLee.NombreMarcaMotor(Gestion, Motor))
        ' A hull code of -1 has no row and reads as an empty string.
        Assert.Equal("", oLee.NombreCasco(Gestion, -1))
    End Sub

    <Fact>
    Public Sub LosTramitesDeUnaEmbarcacionSeCambianPorElCodigoQueDaSuAlta()
        ' No boat row is made here; every row below only carries this code.
        Dim Barco As Integer = NuevoId()
        ' Each create returns the new row's code, which the matching update then takes under its
        ' own argument name: idcodigo, Codigo or codigo.
        Dim Seguridad As Integer = CInt(Llama(oCrea, "NuevoDatosSeguridad", "idEmbarcacion", Barco, "nserie", "S1"))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaDatosSeguridad", "idcodigo", Seguridad, "idEmbarcacion", Barco, "nserie", "S2")))
        Assert.Equal("S2", CStr(Escalar("SELECT nserie FROM datosseguridad WHERE idcodigo = @p0", Seguridad)))
        Assert.Equal(1, oBorra.BorraDatosSeguridad(Gestion, Seguridad))

        Dim Coste As Integer = CInt(Llama(oCrea, "NuevoCosteEmbarcacion", "idembarcacion", Barco, "preciocompra", 90000))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaCosteEmbarcacion", "idcodigo", Coste, "idembarcacion", Barco, "preciocompra", 85000)))
        ' preciocompra is compared as a Decimal, so the 85000 written by the update must come back
        ' exactly.
        Assert.Equal(85000D, CDec(Escalar("SELECT preciocompra FROM costeembarcacion WHERE idcodigo = @p0", Coste)))

        Dim Itb As Integer = CInt(Llama(oCrea, "NuevaITB", "idbuque", Barco, "lugarinspeccion", "Muelle"))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaITB", "Codigo", Itb, "idbuque", Barco, "lugarinspeccion", "Varadero")))
        Assert.Equal("Varadero", CStr(Escalar("SELECT lugarinspeccion FROM itb WHERE idcodigo = @p0", Itb)))

        Dim Valoracion As Integer = CInt(Llama(oCrea, "NuevoValoracion", "Descripcion", "Tasación", "idbuque", Barco))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaValoracion", "Codigo", Valoracion, "Descripcion", "Retasación", "idbuque", Barco)))
        ' The safety data and the valuation are deleted after their checks; the cost, ITB, titles
        ' and class-change rows are left in place.
        Assert.Equal(1, oBorra.BorraValoracion(Gestion, Valoracion))

        Dim Titulos As Integer = CInt(Llama(oCrea, "NuevoTitulos", "idbuque", Barco, "titulo", 1))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaTitulos", "codigo", Titulos, "idbuque", Barco, "titulo", 2)))
        Assert.Equal(2, CInt(Escalar("SELECT titulo FROM titulos WHERE idcodigo = @p0", Titulos)))

        Dim Cambio As Integer = CInt(Llama(oCrea, "NuevoCambioCla", "idbuque", Barco, "observaciones", "Lista 6"))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaCambioCla", "codigo", Cambio, "idbuque", Barco, "observaciones", "Lista 7")))
        Assert.Equal("Lista 7", CStr(Escalar("SELECT observaciones FROM cambiocla WHERE idcodigo = @p0", Cambio)))
    End Sub
End Class
