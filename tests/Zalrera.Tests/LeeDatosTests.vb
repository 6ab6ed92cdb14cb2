Imports Zalrera.Datos

''' <summary>Stored procedures run from their description in XML.</summary>
Public Class LeeDatosTests
    Inherits PruebaDeDatos
    ''' <summary>
    ''' Descripcion lists three stored procedures by name, with each parameter's size, SQL type and
    ''' direction. The ArrayList values passed in the tests follow the order of these parameters.
    ''' </summary>
    Private Const Descripcion As String =
        "<StoredProcedures>" &
        "<StoredProcedure name='dbo.ges_GrabaOpcionMenu'><Parameters>" &
        "<Parameter name='@idUsuario' size='4' datatype='Int' direction='spParamInput'/>" &
        "<Parameter name='@idAplicacion' size='4' datatype='Int' direction='spParamInput'/>" &
        "<Parameter name='@Opcion' size='200' datatype='Char' direction='spParamInput'/>" &
        "</Parameters></StoredProcedure>" &
        "<StoredProcedure name='dbo.ges_LeeOpcionMenu'><Parameters>" &
        "<Parameter name='@idUsuario' size='4' datatype='Int' direction='spParamInput'/>" &
        "<Parameter name='@idAplicacion' size='4' datatype='Int' direction='spParamInput'/>" &
        "<Parameter name='@Opcion' size='200' datatype='Char' direction='spParamInput'/>" &
        "</Parameters></StoredProcedure>" &
        "<StoredProcedure name='dbo.ges_LeeAvisosUsuario'><Parameters>" &
        "<Parameter name='@Usuario' size='4' datatype='Int' direction='spParamInput'/>" &
        "<Parameter name='@Avisos' size='4' datatype='Int' direction='spParamOutput'/>" &
        "</Parameters></StoredProcedure>" &
        "</StoredProcedures>"

    <Fact>
    Public Sub EjecutaUnProcedimientoYLeeSusFilas()
        Dim Datos As New LeeDatos(CadenaZalrera, Descripcion)
        ' One list serves both procedures, because both take a user, an application and an option
        ' in that order.
        Dim Valores As New ArrayList From {NuevoId(), NuevoId(), "Informes"}

        Datos.Procedimiento("dbo.ges_GrabaOpcionMenu", Valores)
        ' PrimeraFilaTabla takes the first table of the DataSet returned by ges_LeeOpcionMenu and
        ' gives the row just saved.
        Dim Fila As DataRow = Datos.PrimeraFilaTabla(Datos.ProcedimientoDs("dbo.ges_LeeOpcionMenu", Valores).Tables(0))

        ' @Opcion is declared as a Char of size 200, so the text is trimmed before it is compared.
        Assert.Equal("Informes", CStr(Fila("opcion")).Trim())
        Assert.True(CBool(Fila("visible")))
    End Sub

    <Fact>
    Public Sub DevuelveLosParametrosDeSalida()
        Dim Usuario As Integer = NuevoId()
        ' One notice is inserted for the new user, dated today with recordarhasta also today, so
        ' the procedure is expected to count exactly one.
        Escalar("insert into aviso (ejercicio, centro, serie, numero, usuariocrea, usuario, clipro, idclipro, asunto, fecha, idprioridad, idestado, aplicacion, documento, recordarhasta) " &
                "values (2026, 1, 'A', 1, 1, @p0, 0, 0, 'Llamar', @p1, 0, 0, 0, '', @p1)", Usuario, Date.Today)

        ' The list holds a value for each parameter in order, including a placeholder 0 for the
        ' output @Avisos. ProcedimientoSalida returns the output values, and here @Avisos sits at
        ' index 0.
        Dim Salida As ArrayList = New LeeDatos(CadenaZalrera, Descripcion).ProcedimientoSalida("dbo.ges_LeeAvisosUsuario", New ArrayList From {Usuario, 0})

        Assert.Equal(1, CInt(Salida(0)))
    End Sub

    <Fact>
    Public Sub CerrarElLectorDejaLlamarOtraVez()
        Dim Datos As New LeeDatos(CadenaZalrera, Descripcion)
        Dim Valores As New ArrayList From {NuevoId(), NuevoId(), "Informes"}
        Datos.Procedimiento("dbo.ges_GrabaOpcionMenu", Valores)

        ' The same LeeDatos runs the reader twice, closing it each time. The second pass checks
        ' that a call still works after the previous reader was closed.
        For Vez As Integer = 1 To 2
            Dim Lector As SqlClient.SqlDataReader = Datos.ProcedimientoDr("dbo.ges_LeeOpcionMenu", Valores)
            Assert.True(Lector.Read())
            Assert.Equal("Informes", CStr(Lector("opcion")).Trim())
            Lector.Close()
        Next
    End Sub

    <Fact>
    Public Sub UnaColumnaDeUnaTablaSinFilasEsVacia()
        Dim Datos As New LeeDatos(CadenaZalrera, Descripcion)
        ' With fresh ids no option is saved, so the first table has no rows. ValorColumna of
        ' column 0 is expected to give an empty string rather than fail.
        Dim Tabla As DataTable = Datos.ProcedimientoDs("dbo.ges_LeeOpcionMenu", New ArrayList From {NuevoId(), NuevoId(), "Informes"}).Tables(0)

        Assert.Equal("", Datos.ValorColumna(Tabla, 0))
    End Sub
End Class
