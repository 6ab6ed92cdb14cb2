' Creates a user account by calling the dbo.ges_NuevoUsuario stored procedure. NuevoUsuario opens
' a connection from the given connection string and builds a stored-procedure command with one
' named, typed parameter per argument. It runs the command, reads the procedure's integer return
' value, and reduces it to a yes/no code. The connection is opened and closed inside the one call,
' so callers hold no state between calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Each argument goes to the procedure unchanged, with no checks here. The result is 0 when the
    ''' procedure returns 0 and -1 for any other return value. Errors from opening the connection or
    ''' running the procedure are not caught here and reach the caller.
    ''' </summary>
    Public Function NuevoUsuario(ByVal CadenaConexion As String, ByVal Login As String, ByVal Password As String, ByVal FechaAlta As Date, ByVal FechaBaja As Date, ByVal FechaEntrada As Date, ByVal FechaSalida As Date, ByVal IdGrupo As Integer, ByVal Activo As Boolean, ByVal Idioma As Integer, ByVal UltEmpresa As Integer, ByVal UltEjercicio As Integer, ByVal Supervisor As Boolean, ByVal Crear As Boolean, ByVal Borrar As Boolean, ByVal Imprimir As Boolean, ByVal Foto As String, ByVal Nombre As String, ByVal IdCliente As Integer, ByVal RazonBaja As String, ByVal Modificar As Boolean, ByVal Propiedades As Boolean, ByVal Nivel As Integer, ByVal Acceso1 As Boolean, ByVal Acceso2 As Boolean, ByVal Acceso3 As Boolean, ByVal Acceso4 As Boolean, ByVal Acceso5 As Boolean, ByVal Acceso6 As Boolean, ByVal Acceso7 As Boolean, ByVal Acceso8 As Boolean, ByVal Acceso9 As Boolean, ByVal Acceso10 As Boolean, ByVal Acceso11 As Boolean, ByVal Acceso12 As Boolean, ByVal Acceso13 As Boolean, ByVal Acceso14 As Boolean, ByVal Acceso15 As Boolean) As Integer


        ' The connection is created per call from CadenaConexion. If Open throws, the exception
        ' leaves the method before the Try that closes the connection is reached.
        Dim cn As New SqlConnection(CadenaConexion)
        ' A SqlException while opening is shown to the user and then rethrown, so the command
        ' below never runs on a closed connection.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' valor starts at 0. It is only overwritten after the procedure has run successfully.
        Dim cmd As New System.Data.SqlClient.SqlCommand
        Dim valor As Integer

        cmd.Connection = cn
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. Every name below
        ' must match a parameter declared by the procedure; the order they are added in does not
        ' matter.
        cmd.CommandText = "dbo.ges_NuevoUsuario"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        ' Char parameters get no Size here, so SqlClient infers the length from each value.
        ' Passing Nothing as the value leaves the parameter unsent, so the procedure uses its own
        ' default or raises an error.
        Dim parLogin As New SqlClient.SqlParameter("@login", SqlDbType.Char)
        parLogin.Value = Login
        cmd.Parameters.Add(parLogin)

        Dim parPassword As New SqlClient.SqlParameter("@password", SqlDbType.Char)
        parPassword.Value = Password
        cmd.Parameters.Add(parPassword)

        ' SqlDbType.DateTime only accepts dates from the year 1753 on. An uninitialised Date,
        ' which is year 1, makes the command fail when it runs, so all four date arguments must
        ' hold real dates.
        Dim parFechaAlta As New SqlClient.SqlParameter("@fecha_alta", System.Data.SqlDbType.DateTime)
        parFechaAlta.Value = FechaAlta
        cmd.Parameters.Add(parFechaAlta)

        Dim parFechaBaja As New SqlClient.SqlParameter("@fecha_baja", System.Data.SqlDbType.DateTime)
        parFechaBaja.Value = FechaBaja
        cmd.Parameters.Add(parFechaBaja)

        Dim parFechaEntrada As New SqlClient.SqlParameter("@fecha_entrada", System.Data.SqlDbType.DateTime)
        parFechaEntrada.Value = FechaEntrada
        cmd.Parameters.Add(parFechaEntrada)

        Dim parFechaSalida As New SqlClient.SqlParameter("@fecha_salida", System.Data.SqlDbType.DateTime)
        parFechaSalida.Value = FechaSalida
        cmd.Parameters.Add(parFechaSalida)

        Dim parIdGrupo As New SqlClient.SqlParameter("@idgrupo", System.Data.SqlDbType.Int)
        parIdGrupo.Value = IdGrupo
        cmd.Parameters.Add(parIdGrupo)

        ' Bit parameters send each Boolean as 1 for True and 0 for False.
        Dim parActivo As New SqlClient.SqlParameter("@activo", System.Data.SqlDbType.Bit)
        parActivo.Value = Activo
        cmd.Parameters.Add(parActivo)

        Dim parIdioma As New SqlClient.SqlParameter("@idioma", System.Data.SqlDbType.Int)
        parIdioma.Value = Idioma
        cmd.Parameters.Add(parIdioma)

        Dim parUltEmpresa As New SqlClient.SqlParameter("@ult_empresa", System.Data.SqlDbType.Int)
        parUltEmpresa.Value = UltEmpresa
        cmd.Parameters.Add(parUltEmpresa)

        Dim parUltEjercicio As New SqlClient.SqlParameter("@ult_ejercicio", System.Data.SqlDbType.Int)
        parUltEjercicio.Value = UltEjercicio
        cmd.Parameters.Add(parUltEjercicio)

        Dim parSupervisor As New SqlClient.SqlParameter("@supervisor", System.Data.SqlDbType.Bit)
        parSupervisor.Value = Supervisor
        cmd.Parameters.Add(parSupervisor)

        Dim parCrear As New SqlClient.SqlParameter("@crear", System.Data.SqlDbType.Bit)
        parCrear.Value = Crear
        cmd.Parameters.Add(parCrear)

        Dim parBorrar As New SqlClient.SqlParameter("@borrar", System.Data.SqlDbType.Bit)
        parBorrar.Value = Borrar
        cmd.Parameters.Add(parBorrar)

        Dim parImprimir As New SqlClient.SqlParameter("@imprimir", System.Data.SqlDbType.Bit)
        parImprimir.Value = Imprimir
        cmd.Parameters.Add(parImprimir)

        ' Foto, Nombre and RazonBaja are sent as fixed-length Char, the same as login and
        ' password, with the length taken from the string passed in.
        Dim parFoto As New SqlClient.SqlParameter("@foto", SqlDbType.Char)
        parFoto.Value = Foto
        cmd.Parameters.Add(parFoto)

        Dim parNombre As New SqlClient.SqlParameter("@nombre", SqlDbType.Char)
        parNombre.Value = Nombre
        cmd.Parameters.Add(parNombre)

        Dim parIdCliente As New SqlClient.SqlParameter("@idcliente", System.Data.SqlDbType.Int)
        parIdCliente.Value = IdCliente
        cmd.Parameters.Add(parIdCliente)

        Dim parRazonBaja As New SqlClient.SqlParameter("@razonbaja", SqlDbType.Char)
        parRazonBaja.Value = RazonBaja
        cmd.Parameters.Add(parRazonBaja)

        Dim parModificar As New SqlClient.SqlParameter("@modificar", System.Data.SqlDbType.Bit)
        parModificar.Value = Modificar
        cmd.Parameters.Add(parModificar)

        Dim parPropiedades As New SqlClient.SqlParameter("@propiedades", System.Data.SqlDbType.Bit)
        parPropiedades.Value = Propiedades
        cmd.Parameters.Add(parPropiedades)

        Dim parNivel As New SqlClient.SqlParameter("@nivel", System.Data.SqlDbType.Int)
        parNivel.Value = Nivel
        cmd.Parameters.Add(parNivel)

        ' The fifteen access flags are sent as @acceso1 to @acceso15 in matching order, one Bit
        ' each. Their meaning is set by the stored procedure.
        Dim parAcceso1 As New SqlClient.SqlParameter("@acceso1", System.Data.SqlDbType.Bit)
        parAcceso1.Value = Acceso1
        cmd.Parameters.Add(parAcceso1)

        Dim parAcceso2 As New SqlClient.SqlParameter("@acceso2", System.Data.SqlDbType.Bit)
        parAcceso2.Value = Acceso2
        cmd.Parameters.Add(parAcceso2)

        Dim parAcceso3 As New SqlClient.SqlParameter("@acceso3", System.Data.SqlDbType.Bit)
        parAcceso3.Value = Acceso3
        cmd.Parameters.Add(parAcceso3)

        Dim parAcceso4 As New SqlClient.SqlParameter("@acceso4", System.Data.SqlDbType.Bit)
        parAcceso4.Value = Acceso4
        cmd.Parameters.Add(parAcceso4)

        Dim parAcceso5 As New SqlClient.SqlParameter("@acceso5", System.Data.SqlDbType.Bit)
        parAcceso5.Value = Acceso5
        cmd.Parameters.Add(parAcceso5)

        Dim parAcceso6 As New SqlClient.SqlParameter("@acceso6", System.Data.SqlDbType.Bit)
        parAcceso6.Value = Acceso6
        cmd.Parameters.Add(parAcceso6)

        Dim parAcceso7 As New SqlClient.SqlParameter("@acceso7", System.Data.SqlDbType.Bit)
        parAcceso7.Value = Acceso7
        cmd.Parameters.Add(parAcceso7)

        Dim parAcceso8 As New SqlClient.SqlParameter("@acceso8", System.Data.SqlDbType.Bit)
        parAcceso8.Value = Acceso8
        cmd.Parameters.Add(parAcceso8)

        Dim parAcceso9 As New SqlClient.SqlParameter("@acceso9", System.Data.SqlDbType.Bit)
        parAcceso9.Value = Acceso9
        cmd.Parameters.Add(parAcceso9)

        Dim parAcceso10 As New SqlClient.SqlParameter("@acceso10", System.Data.SqlDbType.Bit)
        parAcceso10.Value = Acceso10
        cmd.Parameters.Add(parAcceso10)

        Dim parAcceso11 As New SqlClient.SqlParameter("@acceso11", System.Data.SqlDbType.Bit)
        parAcceso11.Value = Acceso11
        cmd.Parameters.Add(parAcceso11)

        Dim parAcceso12 As New SqlClient.SqlParameter("@acceso12", System.Data.SqlDbType.Bit)
        parAcceso12.Value = Acceso12
        cmd.Parameters.Add(parAcceso12)

        Dim parAcceso13 As New SqlClient.SqlParameter("@acceso13", System.Data.SqlDbType.Bit)
        parAcceso13.Value = Acceso13
        cmd.Parameters.Add(parAcceso13)

        Dim parAcceso14 As New SqlClient.SqlParameter("@acceso14", System.Data.SqlDbType.Bit)
        parAcceso14.Value = Acceso14
        cmd.Parameters.Add(parAcceso14)

        Dim parAcceso15 As New SqlClient.SqlParameter("@acceso15", System.Data.SqlDbType.Bit)
        parAcceso15.Value = Acceso15
        cmd.Parameters.Add(parAcceso15)

        ' Because its Direction is ReturnValue, this parameter receives the integer from the
        ' procedure's RETURN statement rather than sending a value. Its Value is only filled in
        ' once the command has executed.
        Dim parReturn As New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int)
        parReturn.Direction = System.Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(parReturn)
        Try
            ' ExecuteNonQuery is used because only the return value is read. Any result rows the
            ' procedure produces are discarded.
            cmd.ExecuteNonQuery()

            ' CBool maps any nonzero return to True, and VB's CInt(True) is -1. For example, a
            ' return of 5 becomes True and then -1, while a return of 0 becomes False and then 0.
            ' The exact code returned by the procedure is therefore lost.
            valor = CInt(CBool(cmd.Parameters("@RETURN_VALUE").Value))
        Finally
            ' Finally closes the connection whether the execution succeeds or throws. Any
            ' exception still propagates after the connection is closed.
            cn.Close()
        End Try
        ' Callers should test this value against zero, since a success or failure signal from the
        ' procedure only ever arrives here as 0 or -1.
        Return valor
    End Function

End Class
End Namespace
