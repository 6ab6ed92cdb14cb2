Imports Zalrera.Datos

''' <summary>
''' The other lookup tables, fiscal years, hotel rooms, photocopier readings and
''' vehicles, created, read back, changed and deleted where the data layer has the method.
''' </summary>
Public Class TablasTests

    <Fact>
    Public Sub LasTablasDeApoyoSeCreanSeLeenYSeCambian()
        Dim Crea As New Crea, Lee As New Existe, Modifica As New Modifica
        ' One random name serves every lookup table below, and each read-back compares against it.
        Dim Nombre As String = "Tabla " & NuevoId()

        ' NuevoBanco is called through Llama because of its many arguments; the bank code it
        ' returns goes straight into Nombrebanco.
        Assert.Equal(Nombre, Lee.Nombrebanco(Cadena, Llama(Crea, "NuevoBanco", "Nombre", Nombre)))
        Assert.Equal(Nombre, Lee.NombreZona(Cadena, Crea.NuevoZona(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreRuta(Cadena, Crea.NuevoRuta(Cadena, Nombre)))
        Assert.Equal(Nombre, Lee.NombreCentro(Cadena, Crea.NuevoCentro(Cadena, Nombre)))
        ' For discount types only a positive result of the create call is checked.
        Assert.True(Crea.NuevoTipoDescuento(Cadena, Nombre, 5, False) > 0)

        ' Dia1:=30 names one Optional argument and leaves the rest at their defaults;
        ' ExisteFormaPago then gives 1 for the code NuevoFpago returned.
        Dim FPago As Integer = Crea.NuevoFpago(Cadena, Nombre, Dia1:=30)
        Assert.Equal(1, Lee.ExisteFormaPago(Cadena, FPago))
        Assert.Equal(Nombre, Lee.NombreFpago(Cadena, FPago))

        Dim Pais As Integer = Crea.NuevoPais(Cadena, Nombre, "es.png", 1, "EUR")
        Assert.Equal(Nombre, Lee.NombrePais(Cadena, Pais))
        ' Only the image file changes from es.png to pt.png, and LeeRutaPais returns that file
        ' name.
        Assert.Equal(1, Modifica.ActualizaPais(Cadena, Pais, Nombre, "pt.png", 1, "EUR"))
        Assert.Equal("pt.png", Lee.LeeRutaPais(Cadena, Pais))

        Dim Agencia As Integer = Crea.NuevaAgenciaT(Cadena, Nombre)
        Assert.Equal(Nombre, Lee.NombreAgenciaTransporte(Cadena, Agencia))
        ' The agency is renamed while every other field is passed as an empty string.
        Assert.Equal(1, Modifica.ActualizaAgenciat(Cadena, Agencia, "Otra " & Nombre, "", "", "", "", "", "", "", "", "", ""))
        Assert.Equal("Otra " & Nombre, Lee.NombreAgenciaTransporte(Cadena, Agencia))

        ' Destination codes are drawn from 1000 to 32000 rather than the default range, which
        ' keeps them and Destino + 1 below 32767.
        Dim Destino As Integer = CodigoLibre("destino", "destino", 1000, 32000)
        Assert.True(Crea.NuevoDestino(Cadena, Destino, 1, 2, "Bilbao", "Z1") > 0)
        Assert.Equal(1, Lee.LeeDestino(Cadena, Destino))
        Assert.Equal(1, Modifica.ActualizaDestino(Cadena, Destino, 1, 2, "Vitoria", "Z2"))
        ' The name is trimmed before comparing, so trailing spaces in what NombreDestino returns
        ' do not fail the check.
        Assert.Equal("Vitoria", Lee.NombreDestino(Cadena, Destino).Trim())

        Dim CP As Integer = CodigoLibre("cp", "codigo")
        Assert.Equal(1, Crea.NuevoCP(Cadena, CP, Destino))
        Assert.Equal(Destino, Lee.LeeCP(Cadena, CP))
        ' ActualizaCP moves the postal code to Destino + 1, and LeeCP returns the new destination.
        Assert.Equal(1, Modifica.ActualizaCP(Cadena, CP, Destino + 1))
        Assert.Equal(Destino + 1, Lee.LeeCP(Cadena, CP))

        Dim Usuario As Integer = NuevoId()
        ' The printer row is found by the random user id; the update keeps document type 4 and the
        ' name Factura and changes the printer from PDF to Laser.
        Assert.True(Crea.NuevoImpresora(Cadena, 4, "Factura", "PDF", Usuario, 1, "caja1", True) > 0)
        Assert.Equal(1, Modifica.ActualizaImpresora(Cadena, 4, "Factura", "Laser", Usuario, 2, "caja1", True))
        Assert.Equal("Laser", Escalar("SELECT impresora FROM impresora WHERE idusuario = @p0", Usuario))

        ' Llama returns the new worker's code as Object, which is then used as the Codigo key of
        ' the update.
        Dim Trabajador As Integer = Llama(Crea, "NuevoTrabajador", "nombre", Nombre, "cargo", 3)
        Assert.Equal(1, Llama(Modifica, "ActualizaTrabajador", "Codigo", Trabajador, "nombre", "Otro " & Nombre, "cargo", 4))
        Assert.Equal("Otro " & Nombre, Escalar("SELECT nombre FROM trabajador WHERE idcodigo = @p0", Trabajador))
    End Sub

    <Fact>
    Public Sub UnCPConDestinoPasadoEl32767DevuelveSuDestino()
        Dim CP As Integer = CodigoLibre("cp", "codigo")
        ' 48001 is above 32767, the largest 16-bit signed value, so this checks that LeeCP returns
        ' a destination past that range.
        Assert.Equal(1, New Crea().NuevoCP(Cadena, CP, 48001))
        Assert.Equal(48001, New Existe().LeeCP(Cadena, CP))
    End Sub

    <Fact>
    Public Sub UnEjercicioSeCreaSeLeeYSeCambia()
        ' Years are drawn from 3000 to 30000 and checked against ejercicio, so no existing row has
        ' the year.
        Dim Ejercicio As Integer = CodigoLibre("ejercicio", "ejercicio", 3000, 30000)
        Dim Lee As New Existe

        Assert.Equal(1, Llama(New Crea, "NuevoEjercicio", "Ejercicio", Ejercicio, "NombreF", "Empresa SL", "Idcentro", 1, "Ndigiconta", 8))
        ' The year exists for centre 1 only: centre 2 reads 0, and the digit count read back is
        ' the Ndigiconta of 8 that was passed.
        Assert.Equal(1, Lee.LeeEjercicio(Cadena, Ejercicio, 1))
        Assert.Equal(0, Lee.LeeEjercicio(Cadena, Ejercicio, 2))
        Assert.Equal(8, Lee.LeeLonjitudCtaCEjercicio(Cadena, Ejercicio, 1, 0))

        ' The update keeps year and centre and raises Ndigiconta to 10, which the next read
        ' returns.
        Assert.Equal(1, Llama(New Modifica, "ActualizaEjercicio", "Ejercicio", Ejercicio, "NombreF", "Empresa SL", "Idcentro", 1, "Ndigiconta", 10))
        Assert.Equal(10, Lee.LeeLonjitudCtaCEjercicio(Cadena, Ejercicio, 1, 0))
    End Sub

    <Fact>
    Public Sub UnaHabitacionYSuTipoSeCreanSeLeenYSeCambian()
        Dim Habitacion As Integer = NuevoId()
        Dim Lee As New Existe

        ' The room code is passed as a string, so CStr converts it before Llama converts it again
        ' to the declared type.
        Assert.Equal(1, Llama(New Crea, "NuevoHabitacion", "idhabitacion", CStr(Habitacion), "descripcion", "Doble", "pax", 2, "maxpax", 3))
        Assert.Equal(2, Lee.LeePaxHabitacion(Cadena, Habitacion))
        ' ActualizaHabitacion1 changes pax from 2 to 3, and LeePaxHabitacion returns the new
        ' value.
        Assert.Equal(1, Llama(New Modifica, "ActualizaHabitacion1", "idhabitacion", CStr(Habitacion), "descripcion", "Triple", "pax", 3, "maxpax", 4))
        Assert.Equal(3, Lee.LeePaxHabitacion(Cadena, Habitacion))

        Dim Tipo As Integer = New Crea().NuevoTipoHabitacion(Cadena, "Suite " & Habitacion, "STE", 2, 4)
        Assert.Equal("Suite " & Habitacion, Lee.NombreTipoHabitacion(Cadena, Tipo))
    End Sub

    <Fact>
    Public Sub UnaLecturaDeFotocopiadoraSeCreaSeCambiaSeFacturaYSeBorra()
        Dim Lectura As Integer = CodigoLibre("lecturacontadorfotocopia", "idcodigo")
        Dim Modifica As New Modifica

        ' The reading is created at 1200 and updated to 1500 under the same code, then marked
        ' billed.
        Assert.Equal(1, New Crea().NuevaLecturaContadorFotocopia(Cadena, Lectura, Date.Today, 1, 5, 6, 1200, 0, 0, 0.02, False, 1, False, 0, False))
        Assert.Equal(1, Modifica.ActualizaLecturaContadorFotocopia(Cadena, Lectura, Date.Today, 1, 5, 6, 1500, 0, 0, 0.02, False, 1, False, 0, False))
        Assert.Equal(1, Modifica.MarcaLecturaFacturado(Cadena, Lectura, True))
        ' The query demands facturado = 1, so it finds the row only once MarcaLecturaFacturado has
        ' set it, and then returns the updated reading.
        Assert.Equal(1500, CInt(Escalar("SELECT lectura FROM lecturacontadorfotocopia WHERE idcodigo = @p0 AND facturado = 1", Lectura)))

        ' The delete's result is not checked; the count afterwards shows the row is gone.
        Call New Borra().BorraLecturaContadorFotocopia(Cadena, Lectura)
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM lecturacontadorfotocopia WHERE idcodigo = @p0", Lectura)))
    End Sub

    <Fact>
    Public Sub UnaFotocopiadoraSeCambiaYSeBorra()
        Dim Maquina As Integer = CodigoLibre("fotocopiadora", "idcodigo")
        ' The copier is inserted directly through Escalar, so only the update and delete go
        ' through the data layer.
        Escalar("INSERT INTO fotocopiadora (idcodigo, descripcion) VALUES (@p0, 'Copiadora')", Maquina)

        ' ActualizaFotocopiadora is called with three named arguments; the description is then
        ' read from the table.
        Assert.Equal(1, Llama(New Modifica, "ActualizaFotocopiadora", "idcodigo", Maquina, "descripcion", "Copiadora color", "nserie", "NS-1"))
        Assert.Equal("Copiadora color", Escalar("SELECT descripcion FROM fotocopiadora WHERE idcodigo = @p0", Maquina))
        Call New Borra().BorraFotocopiadora(Cadena, Maquina)
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM fotocopiadora WHERE idcodigo = @p0", Maquina)))
    End Sub

    <Fact>
    Public Sub UnVehiculoSeCrea()
        Dim Matricula As String = "M" & NuevoId()
        ' Llama returns the new vehicle's idcodigo, the key the query below uses to read the
        ' registration back.
        Dim Vehiculo As Integer = Llama(New Crea, "NuevoVehiculo", "matricula", Matricula, "modelo", "Furgoneta", "km", 1000)

        Assert.Equal(Matricula, Escalar("SELECT matricula FROM vehiculo WHERE idcodigo = @p0", Vehiculo))
    End Sub
End Class
