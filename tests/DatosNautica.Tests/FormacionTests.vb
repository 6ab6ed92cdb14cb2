''' <summary>
''' Training for nautical titles (Tablas' block GestionDatosNautica) through Zalrera.Datos: students, practices
''' and the lines of a course, exam calls, fees, courses and enrolments. The data layer creates no student,
''' course or enrolment, so those rows are put in first.
''' </summary>
Public Class FormacionTests

    <Fact>
    Public Sub UnAlumnoSeLeeSeCambiaYSeBorra()
        Dim Alumno As Integer = NuevoId()
        ' The student is inserted directly, with a code of the test's own and three name parts.
        Escalar("INSERT INTO alumno (idalumno, nombre, apellido1, apellido2) VALUES (@p0, 'Ana', 'Ruiz', 'Gil')", Alumno)
        Assert.Equal(1, oLee.ExisteAlumno(Gestion, Alumno))
        ' The full name joins the first name and both surnames with single spaces.
        Assert.Equal("Ana Ruiz Gil", oLee.NombreAlumno(Gestion, Alumno))

        ' The update also sets email, which no read method returns, so it is checked in the table.
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaAlumno", "idalumno", Alumno, "nombre", "Eva", "apellido1", "Ruiz", "apellido2", "Sanz", "email", "eva@ejemplo.es")))
        Assert.Equal("Eva Ruiz Sanz", oLee.NombreAlumno(Gestion, Alumno))
        Assert.Equal("eva@ejemplo.es", CStr(Escalar("SELECT email FROM alumno WHERE idalumno = @p0", Alumno)))

        oBorra.BorraAlumno(Gestion, Alumno)
        Assert.Equal(0, oLee.ExisteAlumno(Gestion, Alumno))
        ' With the row gone, the three empty parts still join into two spaces.
        Assert.Equal("  ", oLee.NombreAlumno(Gestion, Alumno))
    End Sub

    <Fact>
    Public Sub UnaPracticaSeNombraYSusLineasDeCursoSeCambianYSeBorran()
        Dim Nombre As String = "Vela " & NuevoId(), Curso As Integer = NuevoId(), Referencia As String = "C" & Curso
        Dim Practica As Integer = oCrea.NuevaPractica(Gestion, Nombre, 30, 2, "", "")
        Assert.Equal(Nombre, oLee.NombrePractica(Gestion, Practica))

        ' A course line is keyed by the course and practice codes and also carries the course
        ' reference, C followed by the course code.
        Assert.Equal(1, oCrea.NuevaLineaPractica(Gestion, Curso, Practica, 2, 0, "", Referencia))
        Assert.Equal(1, oModifica.ActualizaLineaPractica(Gestion, Curso, Practica, 4, 1, "noche", Referencia))
        Assert.Equal(4, CInt(Escalar("SELECT creditos FROM lineapractica WHERE idcurso = @p0 AND idpractica = @p1", Curso, Practica)))
        ' The delete is given the reference and the practice, and the count by course code below
        ' shows that the line is gone.
        oBorra.BorraLineaPractica(Gestion, Referencia, Practica)
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM lineapractica WHERE idcurso = @p0", Curso)))
    End Sub

    <Fact>
    Public Sub UnaConvocatoriaUnCursoYUnaMatriculaSeCambianYSeBorran()
        Dim Titulo As Integer = NuevoId()
        Dim Convocatoria As Integer = CInt(Llama(oCrea, "NuevaConvocatoria", "idtitulo", Titulo, "nconvocatoria", 1, "ciudad", "Palma", "plazas", 20))
        Assert.True(Convocatoria > 0)
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaConvocatoria", "Codigo", Convocatoria, "idtitulo", Titulo, "nconvocatoria", 1, "ciudad", "Palma", "plazas", 25)))
        Assert.Equal(25, CInt(Escalar("SELECT plazas FROM convocatoria WHERE idcodigo = @p0", Convocatoria)))
        ' A fee for the title must come back with a positive code.
        Assert.True(oCrea.NuevaTasa(Gestion, "Examen", 45, Titulo, 2031, "", New Date(2031, 3, 1), "", "Palma", 0) > 0)

        Dim Referencia As String = "CU" & Titulo
        Escalar("INSERT INTO curso (referencia, idtitulo) VALUES (@p0, @p1)", Referencia, Titulo)
        ' The course code is assigned by the database, so it is read back through the reference
        ' just inserted.
        Dim Curso As Integer = CInt(Escalar("SELECT idcodigo FROM curso WHERE referencia = @p0", Referencia))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaCurso", "idcodigo", Curso, "referencia", Referencia, "idtitulo", Titulo, "convocatoria", Convocatoria)))
        Assert.Equal(Convocatoria, CInt(Escalar("SELECT convocatoria FROM curso WHERE idcodigo = @p0", Curso)))

        Escalar("INSERT INTO alumcur (idcurso, alumno) VALUES (@p0, @p1)", Referencia, Titulo)
        ' The enrolment keeps the course reference in idcurso, and its own code is read back by
        ' that reference.
        Dim Matricula As Integer = CInt(Escalar("SELECT idcodigo FROM alumcur WHERE idcurso = @p0", Referencia))
        Assert.Equal(1, CInt(Llama(oModifica, "ActualizaAlumcur", "idcodigo", Matricula, "idcurso", Referencia, "alumno", Titulo, "convocatoria", Convocatoria, "preciopagar", 120)))
        Assert.Equal(120D, CDec(Escalar("SELECT preciopagar FROM alumcur WHERE idcodigo = @p0", Matricula)))

        ' The enrolment is deleted before the course it names.
        oBorra.BorraAlumcur(Gestion, Matricula)
        oBorra.BorraCurso(Gestion, Curso)
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM alumcur WHERE idcodigo = @p0", Matricula)))
        Assert.Equal(0, CInt(Escalar("SELECT COUNT(*) FROM curso WHERE idcodigo = @p0", Curso)))
    End Sub
End Class
