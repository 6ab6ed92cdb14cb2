' Checks for and creates SQL Server databases, and adds new records through stored procedures.
' ExisteBD opens a Windows-authenticated connection to master, reads sys.databases, and either
' reports whether a name is present or passes its still-open connection to CreaBD. CreaBD searches
' again on that connection and runs CREATE DATABASE when the name is missing. NuevaPlaca,
' NuevoEjercicio and NuevaSeccion each open their own connection from a connection string the
' caller supplies, bind typed parameters to a dbo.gestion_ stored procedure, run it and return the
' procedure's integer return value. Each method that creates a connection closes it in a Finally
' block, while CreaBD leaves the borrowed connection open for its caller.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Opens its own connection to master on Servidor under the Windows account of the running
    ''' process, separate from any company connection string. With Accion 0 the result is True when
    ''' some row's first column matches NombreBD. With Accion 1 CreaBD runs once the search is done,
    ''' creating the database when it is missing, and the result is what CreaBD returns. Any other
    ''' Accion value leaves the result False.
    ''' </summary>
    Public Function ExisteBD(ByVal NombreBD As String, ByVal Servidor As String, Optional ByVal Accion As Integer = 0) As Boolean

        ' Stays False unless Accion is 0 and a name matches, or unless CreaBD returns True under
        ' Accion 1.
        Dim Existe As Boolean = False
        ' The catalog is always master, so the connection succeeds even when the database being
        ' looked for does not exist yet.
        Dim CadenaConexion As String = "Initial Catalog=master;Integrated Security=SSPI;Data Source=" & Servidor
        ' This method owns the connection; CreaBD borrows it later but does not close it.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Only the name column is selected, so column 0 of each row read below is a database name.
        Dim Cadena As String = "select name from sys.databases"
        Dim Comando As New SqlClient.SqlCommand(Cadena, Conexion)

        ' A newly constructed connection starts Closed, so the guarded Open always runs here.
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' A failed Open is shown to the user and then passed on to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same exception with its original stack trace, so
            ' the query below is never attempted on a connection that failed to open.
            Throw
        End Try

        ' This Try begins only after a successful Open, so the Finally below always closes a
        ' connection that was actually opened.
        Try
            ' While this reader is open it keeps the connection busy, and no other command can run
            ' on the connection until the reader is closed below.
            Dim DR As SqlClient.SqlDataReader = Comando.ExecuteReader

            ' Every row is read. Unlike CreaBD, this loop does not stop at the first match.
            While DR.Read

                ' Both sides lose their leading and trailing spaces before the comparison, so a
                ' NombreBD of "  Empresa " matches a row named "Empresa".
                If Trim(DR.GetSqlString(0).ToString) = Trim(NombreBD) Then
                    ' Only Accion 0 records a match. Under Accion 1 the loop reads rows without
                    ' changing anything, and the decision comes from CreaBD's own search.
                    Select Case Accion
                        Case 0
                            ' A second matching row sets the same value again, so duplicate names
                            ' leave the result unchanged.
                            Existe = True
                    End Select

                End If

            End While

            ' This must happen before CreaBD, which opens a new reader on the same connection.
            ' SqlClient refuses a new command while a reader is still open on that connection
            ' unless multiple active result sets are enabled.
            DR.Close()

            ' The connection was opened above and is still Open, so CreaBD always takes its
            ' querying branch from here. If the name exists, CreaBD returns True and creates
            ' nothing. If it is missing, CreaBD creates the database and returns False, so under
            ' Accion 1 a False result means a database was just created.
            If Accion = 1 Then
                ' CreaBD runs on this same connection once the reader is closed, and the state the
                ' connection is in at this point decides which branch it takes. Its return value
                ' replaces Existe.
                Existe = CreaBD(NombreBD, Servidor, Conexion)
            End If
        Finally
            ' Runs whether the search, CreaBD or CREATE DATABASE threw. There is no Catch, so any
            ' such exception still reaches the caller after the close.
            Conexion.Close()
        End Try

        Return Existe

    End Function

    ''' <summary>
    ''' Searches the first column of sys.databases on the given connection for
    ''' NombreBD and issues CREATE DATABASE when no row matches. Servidor is not read in this
    ''' method. The connection belongs to the caller and is never closed here.
    ''' </summary>
    Public Function CreaBD(ByVal NombreBD As String, ByVal Servidor As String, ByVal Conexion As SqlClient.SqlConnection) As Boolean
        ' Set only by the search loop; nothing else in the method changes it.
        Dim Encontrada As Boolean = False
        ' Holds the listing query first and is later reused for the CREATE statement on the same
        ' command.
        Dim Cadena As String = ""
        ' Used only in the Closed and Broken branches, to look up the message and caption text by
        ' key.
        Dim LError As New Logica.LeeError
        ' Open, Connecting, Executing and Fetching all fall through to Case Else, which is the only
        ' branch that queries or creates anything.
        Select Case Conexion.State
            ' For a Closed or Broken connection nothing is queried or created. The user sees a
            ' message and the method returns False, which the caller cannot tell apart from a
            ' freshly created database.
            Case ConnectionState.Closed, ConnectionState.Broken
                ' The inner Select repeats the outer test only to choose which message key to
                ' show.
                Select Case Conexion.State
                    Case ConnectionState.Closed
                        MessageBox.Show(LError.LeError("ConexionCerrada"), LError.LeError("Informa"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Case ConnectionState.Broken
                        MessageBox.Show(LError.LeError("ConexionPerdida"), LError.LeError("Informa"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Select
            ' Reached for Open and for the transient states. ExisteBD always arrives here with an
            ' Open connection.
            Case Else
                ' sys.databases is read through whatever database the given connection is on;
                ' coming from ExisteBD, that is master.
                Cadena = "select name from sys.databases"
                Dim Comando As New SqlClient.SqlCommand(Cadena, Conexion)
                Try
                    ' Unlike in ExisteBD, the exception is shown but not rethrown, so execution
                    ' continues to ExecuteReader below.
                    If Conexion.State <> ConnectionState.Open Then Conexion.Open()

                Catch ex As SqlClient.SqlException
                    MessageBox.Show(ex.Message)

                End Try

                ' The reader must be closed before any further command runs on this connection,
                ' and both paths below close it.
                Dim DR As SqlClient.SqlDataReader = Comando.ExecuteReader

                While DR.Read

                    ' This uses the same trimmed comparison as ExisteBD, so the two searches agree
                    ' on what counts as a match.
                    If Trim(DR.GetSqlString(0).ToString) = Trim(NombreBD) Then

                        Encontrada = True

                        ' One match is enough to skip creation, so the loop stops here. The
                        ' remaining rows are discarded when the reader is closed below.
                        Exit While

                    End If

                End While

                ' The database is created only when no row matched; an existing database is never
                ' altered.
                If Encontrada = False Then

                    ' Closing first frees the connection for the CREATE command, since an open
                    ' reader on it would make ExecuteNonQuery fail.
                    If Not DR.IsClosed Then DR.Close()


                    ' Closing brackets are doubled so the whole name stays inside one
                    ' bracket-delimited identifier. For example, NombreBD "Emp]1" becomes CREATE
                    ' DATABASE [Emp]]1]. The name is used untrimmed here, even though the search
                    ' above compared trimmed text.
                    Cadena = "CREATE DATABASE [" & Replace(NombreBD, "]", "]]") & "]"

                    ' The same command object is reused with new text, on the same connection the
                    ' search used.
                    Comando.CommandText = Cadena
                    Comando.CommandType = CommandType.Text
                    Comando.Connection = Conexion

                    ' The statement names no files or options, so the server's defaults apply. Any
                    ' failure, such as missing permission, propagates to the caller because
                    ' nothing here catches it.
                    Comando.ExecuteNonQuery()

                End If

                ' Covers the match path, where Exit While leaves the reader open. On the no-match
                ' path the reader was already closed, hence the IsClosed check.
                If Not DR.IsClosed Then DR.Close()

        End Select

        ' True means the database existed before the call. False means either it was created here
        ' or the connection was Closed or Broken.
        Return Encontrada

    End Function

    '_______________________________________________________________________
    'Añade nueva Placa
    '_______________________________________________________________________
    Public Function NuevaPlaca(ByVal CadenaConexion As String, _
                                    Optional ByVal Descripcion As String = "", _
                                    Optional ByVal Visible As Boolean = True) As Integer

        ' Filled from the procedure's return value. An exception in the Try below skips the Return
        ' entirely, so this is never returned unset after a failure.
        Dim Resultado As Integer
        ' Each call builds and closes its own connection from the caller's string, so no
        ' connection state is shared with the other methods of the class.
        Dim ConexionInterna1 As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If ConexionInterna1.State <> ConnectionState.Open Then
                ConexionInterna1.Open()
            End If

        Catch ex As SqlClient.SqlException
            ' Reported to the user, then passed on to the caller.
            MessageBox.Show(ex.Message)
            ' Rethrown after the message, so a connection failure never produces a return value.
            Throw

        End Try

        Dim Comando1 As New SqlClient.SqlCommand
        Dim ParamDescripcion1, ParamVisible1, ParamRETURN_VALUE1 As SqlClient.SqlParameter



        ' With CommandType StoredProcedure, SqlClient sends the name as a procedure call and binds
        ' parameters by name, so the order of the Add calls below does not matter.
        Comando1.Connection = ConexionInterna1
        Comando1.CommandText = "dbo.gestion_NuevaPlaca"
        Comando1.CommandType = CommandType.StoredProcedure


        ' No size is given, so SqlClient sizes the NVarChar from the value. The default empty
        ' Descripcion is sent as an empty string, not as NULL.
        ParamDescripcion1 = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ParamDescripcion1.Value = Descripcion
        Comando1.Parameters.Add(ParamDescripcion1)

        ' The Boolean maps to Bit: True is sent as 1 and False as 0.
        ParamVisible1 = New SqlClient.SqlParameter("@Visible", SqlDbType.Bit)
        ParamVisible1.Value = Visible
        Comando1.Parameters.Add(ParamVisible1)

        ' The ReturnValue direction captures the integer from the procedure's RETURN statement,
        ' which is read back after execution.
        ParamRETURN_VALUE1 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRETURN_VALUE1.Direction = ParameterDirection.ReturnValue
        Comando1.Parameters.Add(ParamRETURN_VALUE1)

        Try
            ' ExecuteNonQuery suffices because only the return value is used; any rows the
            ' procedure selects are not read.
            Comando1.ExecuteNonQuery()
            ' The return parameter is filled once ExecuteNonQuery completes, and CInt converts the
            ' boxed Int to the Integer this method returns.
            Resultado = CInt(Comando1.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection both on success and on a failed execution; in the failure case
            ' the exception then continues to the caller.
            ConexionInterna1.Close()
        End Try

        Return Resultado

    End Function

    '_______________________________________________________________________________
    'Ejercicios
    '_______________________________________________________________________________

    Public Function NuevoEjercicio(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal NombreF As String, ByVal NombreC As String, ByVal Direccion As String, ByVal poblacion As String, ByVal Codpostal As String, ByVal Provincia As String, ByVal telefono As String, ByVal cif As String, ByVal fax As String, ByVal Falta As Date, ByVal Fbaja As Date, ByVal directorio As String, ByVal Numero As String, ByVal escalera As String, ByVal piso As String, ByVal puerta As String, ByVal Iddelegacion As Integer, ByVal idadministracion As Integer, ByVal Idcnae As Integer, ByVal Idiae As Integer, ByVal Actividad As String, ByVal Fmini As Date, ByVal Fmax As Date, ByVal Ndigiconta As Integer, ByVal Ndigiarti As Integer, ByVal Modpedido As String, ByVal Modalbaran As String, ByVal Modfactu As String, ByVal modticket As String, ByVal Ctaportes As String, ByVal Ctagastosfinancieros As String, ByVal Ctasuplidos As String, ByVal Ctappc As String, ByVal Ctadtoc As String, ByVal Ctapverc As String, ByVal Ctapverv As String, ByVal Email As String, ByVal Web As String, ByVal Ctapp As String, ByVal CtaDto As String, ByVal Ctagaba As String, ByVal Ctaefpa As String, ByVal Ctaefco As String, ByVal Moneda As Integer, ByVal Ctadifpos As String, ByVal Ctadifneg As String, ByVal Entrada As Integer, ByVal Ultsalida As Integer, ByVal precss As Integer, ByVal Ultentra As Integer, ByVal Primov As Integer, ByVal Fondo As String, ByVal Decimales As Integer, ByVal Idcentro As Integer, ByVal idadministrador As Integer, ByVal Flimite As Date, ByVal Modabono As String, ByVal Logo As String _
                              , ByVal Ivarepercutido0 As Double, ByVal Ctarepercutido0 As String, ByVal Ivasoportado0 As Double, ByVal Ctasoportado0 As String, ByVal Recargo0 As Double, ByVal Ctarecargo0 As String, ByVal Retenciones0 As Double, ByVal Ctaretenciones0 As String _
                              , ByVal Ivarepercutido1 As Double, ByVal Ctarepercutido1 As String, ByVal Ivasoportado1 As Double, ByVal Ctasoportado1 As String, ByVal Recargo1 As Double, ByVal Ctarecargo1 As String, ByVal Retenciones1 As Double, ByVal Ctaretenciones1 As String _
                              , ByVal Ivarepercutido2 As Double, ByVal Ctarepercutido2 As String, ByVal Ivasoportado2 As Double, ByVal Ctasoportado2 As String, ByVal Recargo2 As Double, ByVal Ctarecargo2 As String, ByVal Retenciones2 As Double, ByVal Ctaretenciones2 As String _
                              , ByVal Ivarepercutido3 As Double, ByVal Ctarepercutido3 As String, ByVal Ivasoportado3 As Double, ByVal Ctasoportado3 As String, ByVal Recargo3 As Double, ByVal Ctarecargo3 As String, ByVal Retenciones3 As Double, ByVal Ctaretenciones3 As String _
                              , ByVal Ivarepercutido4 As Double, ByVal Ctarepercutido4 As String, ByVal Ivasoportado4 As Double, ByVal Ctasoportado4 As String, ByVal Recargo4 As Double, ByVal Ctarecargo4 As String, ByVal Retenciones4 As Double, ByVal Ctaretenciones4 As String _
                              , ByVal Ctaimportacion As String, ByVal Ctaexportacion As String _
                              ) As Integer


        'Variables para devolver el resultado
        Dim Resultado As Integer


        'Variable Local de la conexión
        Dim ConexionInterna2 As New SqlClient.SqlConnection(CadenaConexion)
        ' The connection opens before any parameter is built, so an unreachable server stops the
        ' call before the long setup below.
        Try
            If ConexionInterna2.State <> ConnectionState.Open Then
                ConexionInterna2.Open()
            End If

        Catch ex As SqlClient.SqlException
            ' Reported to the user, then passed on to the caller.
            MessageBox.Show(ex.Message)
            ' Rethrown after the message, so a failed Open never reaches the procedure call.
            Throw

        End Try



        ' A single command carries every value to dbo.gestion_NuevoEjercicio, so all of them reach
        ' the procedure in one call.
        Dim Comando2 As New SqlClient.SqlCommand

        ' Each parameter declared below is later created, given the value of the like-named
        ' argument, and added to Comando2.
        Dim ParamEjercicio2 As SqlClient.SqlParameter
        Dim ParamNombreF2 As SqlClient.SqlParameter
        Dim ParamNombreC2 As SqlClient.SqlParameter
        Dim ParamDireccion2 As SqlClient.SqlParameter
        Dim ParamPoblacion2 As SqlClient.SqlParameter
        Dim ParamCodpostal2 As SqlClient.SqlParameter
        Dim ParamProvincia2 As SqlClient.SqlParameter
        Dim ParamTelefono2 As SqlClient.SqlParameter
        Dim ParamCif2 As SqlClient.SqlParameter
        Dim ParamFax2 As SqlClient.SqlParameter
        Dim ParamFalta2 As SqlClient.SqlParameter
        Dim ParamFBaja2 As SqlClient.SqlParameter
        Dim ParamDirectorio2 As SqlClient.SqlParameter
        Dim ParamNumero2 As SqlClient.SqlParameter
        Dim ParamEscalera2 As SqlClient.SqlParameter
        Dim ParamPiso2 As SqlClient.SqlParameter
        Dim ParamPuerta2 As SqlClient.SqlParameter
        Dim ParamIddelegacion2 As SqlClient.SqlParameter
        Dim Paramidadministracion2 As SqlClient.SqlParameter
        Dim ParamIdcnae2 As SqlClient.SqlParameter
        Dim ParamIdiae2 As SqlClient.SqlParameter
        Dim ParamActividad2 As SqlClient.SqlParameter
        Dim ParamFmini2 As SqlClient.SqlParameter
        Dim ParamFmax2 As SqlClient.SqlParameter
        Dim ParamNdigiconta2 As SqlClient.SqlParameter
        Dim ParamNdigiarti2 As SqlClient.SqlParameter
        Dim ParamModpedido2 As SqlClient.SqlParameter
        Dim ParamModalbaran2 As SqlClient.SqlParameter
        Dim ParamModfactu2 As SqlClient.SqlParameter
        Dim ParamModticket As SqlClient.SqlParameter
        Dim ParamCtaportes2 As SqlClient.SqlParameter
        Dim ParamCtagastosfinancieros2 As SqlClient.SqlParameter
        Dim ParamCtasuplidos2 As SqlClient.SqlParameter
        Dim ParamCtappc2 As SqlClient.SqlParameter
        Dim ParamCtadtoc2 As SqlClient.SqlParameter
        Dim ParamCtapverc2 As SqlClient.SqlParameter
        Dim ParamCtapverv2 As SqlClient.SqlParameter
        Dim ParamEmail2 As SqlClient.SqlParameter
        Dim ParamWeb2 As SqlClient.SqlParameter
        Dim ParamCtapp2 As SqlClient.SqlParameter
        Dim ParamCtadto2 As SqlClient.SqlParameter
        Dim ParamCtagaba2 As SqlClient.SqlParameter
        Dim ParamCtaefpa2 As SqlClient.SqlParameter
        Dim ParamCtaefco2 As SqlClient.SqlParameter
        Dim ParamMoneda2 As SqlClient.SqlParameter
        Dim ParamCtadifpos2 As SqlClient.SqlParameter
        Dim ParamCtadifneg2 As SqlClient.SqlParameter
        Dim ParamEntrada2 As SqlClient.SqlParameter
        Dim ParamUltsalida2 As SqlClient.SqlParameter
        Dim Paramprecss2 As SqlClient.SqlParameter
        Dim ParamUltentra2 As SqlClient.SqlParameter
        Dim ParamPrimov2 As SqlClient.SqlParameter
        Dim ParamFondo2 As SqlClient.SqlParameter
        Dim ParamDecimales2 As SqlClient.SqlParameter
        Dim ParamIdcentro2 As SqlClient.SqlParameter
        Dim Paramidadministrador2 As SqlClient.SqlParameter
        Dim ParamFlimite2 As SqlClient.SqlParameter
        Dim ParamModabono2 As SqlClient.SqlParameter
        Dim ParamLogo As SqlClient.SqlParameter
        Dim ParamCtaimportacion2 As SqlClient.SqlParameter
        Dim ParamCtaexportacion2 As SqlClient.SqlParameter
        Dim ParamRETURN_VALUE2 As SqlClient.SqlParameter


        ' Five numbered groups, 0 to 4, each with the same eight values. Four Double rates are
        ' sent as Float and four account strings as NVarChar, and the digit in each SQL name
        ' matches the argument's suffix.
        Dim Paramivarepercutido0Param As SqlClient.SqlParameter
        Dim Paramctarepercutido0Param As SqlClient.SqlParameter
        Dim Paramivasoportado0Param As SqlClient.SqlParameter
        Dim Paramctasoportado0Param As SqlClient.SqlParameter
        Dim Paramrecargo0Param As SqlClient.SqlParameter
        Dim Paramctarecargo0Param As SqlClient.SqlParameter
        Dim Paramretenciones0Param As SqlClient.SqlParameter
        Dim Paramctaretenciones0Param As SqlClient.SqlParameter

        Dim Paramivarepercutido1Param As SqlClient.SqlParameter
        Dim Paramctarepercutido1Param As SqlClient.SqlParameter
        Dim Paramivasoportado1Param As SqlClient.SqlParameter
        Dim Paramctasoportado1Param As SqlClient.SqlParameter
        Dim Paramrecargo1Param As SqlClient.SqlParameter
        Dim Paramctarecargo1Param As SqlClient.SqlParameter
        Dim Paramretenciones1Param As SqlClient.SqlParameter
        Dim Paramctaretenciones1Param As SqlClient.SqlParameter

        Dim Paramivarepercutido2Param As SqlClient.SqlParameter
        Dim Paramctarepercutido2Param As SqlClient.SqlParameter
        Dim Paramivasoportado2Param As SqlClient.SqlParameter
        Dim Paramctasoportado2Param As SqlClient.SqlParameter
        Dim Paramrecargo2Param As SqlClient.SqlParameter
        Dim Paramctarecargo2Param As SqlClient.SqlParameter
        Dim Paramretenciones2Param As SqlClient.SqlParameter
        Dim Paramctaretenciones2Param As SqlClient.SqlParameter

        Dim Paramivarepercutido3Param As SqlClient.SqlParameter
        Dim Paramctarepercutido3Param As SqlClient.SqlParameter
        Dim Paramivasoportado3Param As SqlClient.SqlParameter
        Dim Paramctasoportado3Param As SqlClient.SqlParameter
        Dim Paramrecargo3Param As SqlClient.SqlParameter
        Dim Paramctarecargo3Param As SqlClient.SqlParameter
        Dim Paramretenciones3Param As SqlClient.SqlParameter
        Dim Paramctaretenciones3Param As SqlClient.SqlParameter

        Dim Paramivarepercutido4Param As SqlClient.SqlParameter
        Dim Paramctarepercutido4Param As SqlClient.SqlParameter
        Dim Paramivasoportado4Param As SqlClient.SqlParameter
        Dim Paramctasoportado4Param As SqlClient.SqlParameter
        Dim Paramrecargo4Param As SqlClient.SqlParameter
        Dim Paramctarecargo4Param As SqlClient.SqlParameter
        Dim Paramretenciones4Param As SqlClient.SqlParameter
        Dim Paramctaretenciones4Param As SqlClient.SqlParameter


        ' Parameters are bound by name, so a SQL name that does not match the procedure's
        ' declaration fails when the command executes, not when the code compiles.
        Comando2.Connection = ConexionInterna2
        Comando2.CommandText = "dbo.gestion_NuevoEjercicio"
        Comando2.CommandType = CommandType.StoredProcedure

        ParamEjercicio2 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio2.Value = Ejercicio
        Comando2.Parameters.Add(ParamEjercicio2)

        ' The argument NombreF goes out as @NombreFiscal and NombreC as @NombreComercial. Here the
        ' VB and SQL names differ, unlike most other parameters.
        ParamNombreF2 = New SqlClient.SqlParameter("@NombreFiscal", SqlDbType.NVarChar)
        ParamNombreF2.Value = NombreF
        Comando2.Parameters.Add(ParamNombreF2)

        ParamNombreC2 = New SqlClient.SqlParameter("@NombreComercial", SqlDbType.NVarChar)
        ParamNombreC2.Value = NombreC
        Comando2.Parameters.Add(ParamNombreC2)

        ParamDireccion2 = New SqlClient.SqlParameter("@Direccion", SqlDbType.NVarChar)
        ParamDireccion2.Value = Direccion
        Comando2.Parameters.Add(ParamDireccion2)

        ParamPoblacion2 = New SqlClient.SqlParameter("@Poblacion", SqlDbType.NVarChar)
        ParamPoblacion2.Value = poblacion
        Comando2.Parameters.Add(ParamPoblacion2)

        ParamCodpostal2 = New SqlClient.SqlParameter("@Codpostal", SqlDbType.NVarChar)
        ParamCodpostal2.Value = Codpostal
        Comando2.Parameters.Add(ParamCodpostal2)

        ParamProvincia2 = New SqlClient.SqlParameter("@Provincia", SqlDbType.NVarChar)
        ParamProvincia2.Value = Provincia
        Comando2.Parameters.Add(ParamProvincia2)

        ParamTelefono2 = New SqlClient.SqlParameter("@Telefono", SqlDbType.NVarChar)
        ParamTelefono2.Value = telefono
        Comando2.Parameters.Add(ParamTelefono2)

        ParamCif2 = New SqlClient.SqlParameter("@Cif", SqlDbType.NVarChar)
        ParamCif2.Value = cif
        Comando2.Parameters.Add(ParamCif2)

        ParamFax2 = New SqlClient.SqlParameter("@Fax", SqlDbType.NVarChar)
        ParamFax2.Value = fax
        Comando2.Parameters.Add(ParamFax2)

        ' SqlDbType.DateTime covers a narrower range than the .NET Date, so an unset Date, such as
        ' the default value of a Date variable, fails when the command runs. The same holds for
        ' Fbaja, Fmini, Fmax and Flimite.
        ParamFalta2 = New SqlClient.SqlParameter("@Falta", SqlDbType.DateTime)
        ParamFalta2.Value = Falta
        Comando2.Parameters.Add(ParamFalta2)

        ParamFBaja2 = New SqlClient.SqlParameter("@Fbaja", SqlDbType.DateTime)
        ParamFBaja2.Value = Fbaja
        Comando2.Parameters.Add(ParamFBaja2)

        ParamDirectorio2 = New SqlClient.SqlParameter("@Directorio", SqlDbType.NVarChar)
        ParamDirectorio2.Value = directorio
        Comando2.Parameters.Add(ParamDirectorio2)

        ParamNumero2 = New SqlClient.SqlParameter("@Numero", SqlDbType.NVarChar)
        ParamNumero2.Value = Numero
        Comando2.Parameters.Add(ParamNumero2)

        ParamEscalera2 = New SqlClient.SqlParameter("@Escalera", SqlDbType.NVarChar)
        ParamEscalera2.Value = escalera
        Comando2.Parameters.Add(ParamEscalera2)

        ParamPiso2 = New SqlClient.SqlParameter("@Piso", SqlDbType.NVarChar)
        ParamPiso2.Value = piso
        Comando2.Parameters.Add(ParamPiso2)

        ParamPuerta2 = New SqlClient.SqlParameter("@Puerta", SqlDbType.NVarChar)
        ParamPuerta2.Value = puerta
        Comando2.Parameters.Add(ParamPuerta2)

        ' Integer identifiers are sent as Int, and a value of 0 arrives as the number 0, not as
        ' NULL.
        ParamIddelegacion2 = New SqlClient.SqlParameter("@Iddelegacion", SqlDbType.Int)
        ParamIddelegacion2.Value = Iddelegacion
        Comando2.Parameters.Add(ParamIddelegacion2)

        Paramidadministracion2 = New SqlClient.SqlParameter("@Idadministracion", SqlDbType.Int)
        Paramidadministracion2.Value = idadministracion
        Comando2.Parameters.Add(Paramidadministracion2)

        ParamIdcnae2 = New SqlClient.SqlParameter("@Idcnae", SqlDbType.Int)
        ParamIdcnae2.Value = Idcnae
        Comando2.Parameters.Add(ParamIdcnae2)

        ParamIdiae2 = New SqlClient.SqlParameter("@Idiae", SqlDbType.Int)
        ParamIdiae2.Value = Idiae
        Comando2.Parameters.Add(ParamIdiae2)

        ParamActividad2 = New SqlClient.SqlParameter("@Actividad", SqlDbType.NVarChar)
        ParamActividad2.Value = Actividad
        Comando2.Parameters.Add(ParamActividad2)

        ParamFmini2 = New SqlClient.SqlParameter("@Fmini", SqlDbType.DateTime)
        ParamFmini2.Value = Fmini
        Comando2.Parameters.Add(ParamFmini2)

        ParamFmax2 = New SqlClient.SqlParameter("@Fmax", SqlDbType.DateTime)
        ParamFmax2.Value = Fmax
        Comando2.Parameters.Add(ParamFmax2)

        ParamNdigiconta2 = New SqlClient.SqlParameter("@Ndigiconta", SqlDbType.Int)
        ParamNdigiconta2.Value = Ndigiconta
        Comando2.Parameters.Add(ParamNdigiconta2)

        ParamNdigiarti2 = New SqlClient.SqlParameter("@Ndigiarti", SqlDbType.Int)
        ParamNdigiarti2.Value = Ndigiarti
        Comando2.Parameters.Add(ParamNdigiarti2)

        ' The Mod* strings go out as NVarChar with no size, so each is sized from its own value
        ' and an empty string is sent as empty text.
        ParamModpedido2 = New SqlClient.SqlParameter("@Modpedido", SqlDbType.NVarChar)
        ParamModpedido2.Value = Modpedido
        Comando2.Parameters.Add(ParamModpedido2)

        ParamModalbaran2 = New SqlClient.SqlParameter("@Modalbaran", SqlDbType.NVarChar)
        ParamModalbaran2.Value = Modalbaran
        Comando2.Parameters.Add(ParamModalbaran2)

        ParamModfactu2 = New SqlClient.SqlParameter("@Modfactu", SqlDbType.NVarChar)
        ParamModfactu2.Value = Modfactu
        Comando2.Parameters.Add(ParamModfactu2)

        ParamModticket = New SqlClient.SqlParameter("@Modticket", SqlDbType.NVarChar)
        ParamModticket.Value = modticket
        Comando2.Parameters.Add(ParamModticket)

        ParamCtaportes2 = New SqlClient.SqlParameter("@Ctaportes", SqlDbType.NVarChar)
        ParamCtaportes2.Value = Ctaportes
        Comando2.Parameters.Add(ParamCtaportes2)

        ParamCtagastosfinancieros2 = New SqlClient.SqlParameter("@Ctagastosfinancieros", SqlDbType.NVarChar)
        ParamCtagastosfinancieros2.Value = Ctagastosfinancieros
        Comando2.Parameters.Add(ParamCtagastosfinancieros2)

        ParamCtasuplidos2 = New SqlClient.SqlParameter("@Ctasuplidos", SqlDbType.NVarChar)
        ParamCtasuplidos2.Value = Ctasuplidos
        Comando2.Parameters.Add(ParamCtasuplidos2)

        ParamCtappc2 = New SqlClient.SqlParameter("@Ctappc", SqlDbType.NVarChar)
        ParamCtappc2.Value = Ctappc
        Comando2.Parameters.Add(ParamCtappc2)

        ParamCtadtoc2 = New SqlClient.SqlParameter("@Ctadtoc", SqlDbType.NVarChar)
        ParamCtadtoc2.Value = Ctadtoc
        Comando2.Parameters.Add(ParamCtadtoc2)

        ParamCtapverc2 = New SqlClient.SqlParameter("@Ctapverc", SqlDbType.NVarChar)
        ParamCtapverc2.Value = Ctapverc
        Comando2.Parameters.Add(ParamCtapverc2)

        ParamCtapverv2 = New SqlClient.SqlParameter("@Ctapverv", SqlDbType.NVarChar)
        ParamCtapverv2.Value = Ctapverv
        Comando2.Parameters.Add(ParamCtapverv2)

        ParamEmail2 = New SqlClient.SqlParameter("@Email", SqlDbType.NVarChar)
        ParamEmail2.Value = Email
        Comando2.Parameters.Add(ParamEmail2)

        ParamWeb2 = New SqlClient.SqlParameter("@Web", SqlDbType.NVarChar)
        ParamWeb2.Value = Web
        Comando2.Parameters.Add(ParamWeb2)

        ParamCtapp2 = New SqlClient.SqlParameter("@Ctapp", SqlDbType.NVarChar)
        ParamCtapp2.Value = Ctapp
        Comando2.Parameters.Add(ParamCtapp2)

        ParamCtadto2 = New SqlClient.SqlParameter("@Ctadto", SqlDbType.NVarChar)
        ParamCtadto2.Value = CtaDto
        Comando2.Parameters.Add(ParamCtadto2)

        ParamCtagaba2 = New SqlClient.SqlParameter("@Ctagaba", SqlDbType.NVarChar)
        ParamCtagaba2.Value = Ctagaba
        Comando2.Parameters.Add(ParamCtagaba2)

        ParamCtaefpa2 = New SqlClient.SqlParameter("@Ctaefpa", SqlDbType.NVarChar)
        ParamCtaefpa2.Value = Ctaefpa
        Comando2.Parameters.Add(ParamCtaefpa2)

        ParamCtaefco2 = New SqlClient.SqlParameter("@Ctaefco", SqlDbType.NVarChar)
        ParamCtaefco2.Value = Ctaefco
        Comando2.Parameters.Add(ParamCtaefco2)

        ParamMoneda2 = New SqlClient.SqlParameter("@Moneda", SqlDbType.Int)
        ParamMoneda2.Value = Moneda
        Comando2.Parameters.Add(ParamMoneda2)

        ParamCtadifpos2 = New SqlClient.SqlParameter("@Ctadifpos", SqlDbType.NVarChar)
        ParamCtadifpos2.Value = Ctadifpos
        Comando2.Parameters.Add(ParamCtadifpos2)

        ParamCtadifneg2 = New SqlClient.SqlParameter("@Ctadifneg", SqlDbType.NVarChar)
        ParamCtadifneg2.Value = Ctadifneg
        Comando2.Parameters.Add(ParamCtadifneg2)

        ' Entrada, Ultsalida, Precss, Ultentra and Primov arrive as Integer but are typed Decimal
        ' on the SQL side, so each whole number is sent as a decimal with no fractional part.
        ParamEntrada2 = New SqlClient.SqlParameter("@Entrada", SqlDbType.Decimal)
        ParamEntrada2.Value = Entrada
        Comando2.Parameters.Add(ParamEntrada2)

        ParamUltsalida2 = New SqlClient.SqlParameter("@Ultsalida", SqlDbType.Decimal)
        ParamUltsalida2.Value = Ultsalida
        Comando2.Parameters.Add(ParamUltsalida2)

        Paramprecss2 = New SqlClient.SqlParameter("@Precss", SqlDbType.Decimal)
        Paramprecss2.Value = precss
        Comando2.Parameters.Add(Paramprecss2)

        ParamUltentra2 = New SqlClient.SqlParameter("@Ultentra", SqlDbType.Decimal)
        ParamUltentra2.Value = Ultentra
        Comando2.Parameters.Add(ParamUltentra2)

        ParamPrimov2 = New SqlClient.SqlParameter("@Primov", SqlDbType.Decimal)
        ParamPrimov2.Value = Primov
        Comando2.Parameters.Add(ParamPrimov2)

        ParamFondo2 = New SqlClient.SqlParameter("@Fondo", SqlDbType.NVarChar)
        ParamFondo2.Value = Fondo
        Comando2.Parameters.Add(ParamFondo2)

        ' Decimales is sent as a plain Int, and nothing in this method limits its range.
        ParamDecimales2 = New SqlClient.SqlParameter("@Decimales", SqlDbType.Int)
        ParamDecimales2.Value = Decimales
        Comando2.Parameters.Add(ParamDecimales2)

        ParamIdcentro2 = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        ParamIdcentro2.Value = Idcentro
        Comando2.Parameters.Add(ParamIdcentro2)

        Paramidadministrador2 = New SqlClient.SqlParameter("@idadministrador", SqlDbType.Int)
        Paramidadministrador2.Value = idadministrador
        Comando2.Parameters.Add(Paramidadministrador2)

        ParamFlimite2 = New SqlClient.SqlParameter("@Flimite", SqlDbType.DateTime)
        ParamFlimite2.Value = Flimite
        Comando2.Parameters.Add(ParamFlimite2)


        ParamModabono2 = New SqlClient.SqlParameter("@Modabono", SqlDbType.NVarChar)
        ParamModabono2.Value = Modabono
        Comando2.Parameters.Add(ParamModabono2)


        ' Logo is sent as NVarChar, so the procedure receives it as text rather than as binary
        ' data.
        ParamLogo = New SqlClient.SqlParameter("@Logo", SqlDbType.NVarChar)
        ParamLogo.Value = Logo
        Comando2.Parameters.Add(ParamLogo)

        ' The Double rates map to Float, which has the same 8-byte precision, so a rate such as
        ' 10.5 arrives unchanged.
        Paramivarepercutido0Param = New SqlClient.SqlParameter("@Ivarepercutido0", SqlDbType.Float)
        Paramivarepercutido0Param.Value = Ivarepercutido0
        Comando2.Parameters.Add(Paramivarepercutido0Param)

        Paramctarepercutido0Param = New SqlClient.SqlParameter("@Ctarepercutido0", SqlDbType.NVarChar)
        Paramctarepercutido0Param.Value = Ctarepercutido0
        Comando2.Parameters.Add(Paramctarepercutido0Param)


        Paramivasoportado0Param = New SqlClient.SqlParameter("@Ivasoportado0", SqlDbType.Float)
        Paramivasoportado0Param.Value = Ivasoportado0
        Comando2.Parameters.Add(Paramivasoportado0Param)

        Paramctasoportado0Param = New SqlClient.SqlParameter("@Ctasoportado0", SqlDbType.NVarChar)
        Paramctasoportado0Param.Value = Ctasoportado0
        Comando2.Parameters.Add(Paramctasoportado0Param)

        Paramrecargo0Param = New SqlClient.SqlParameter("@Recargo0", SqlDbType.Float)
        Paramrecargo0Param.Value = Recargo0
        Comando2.Parameters.Add(Paramrecargo0Param)

        Paramctarecargo0Param = New SqlClient.SqlParameter("@Ctarecargo0", SqlDbType.NVarChar)
        Paramctarecargo0Param.Value = Ctarecargo0
        Comando2.Parameters.Add(Paramctarecargo0Param)

        Paramretenciones0Param = New SqlClient.SqlParameter("@Retenciones0", SqlDbType.Float)
        Paramretenciones0Param.Value = Retenciones0
        Comando2.Parameters.Add(Paramretenciones0Param)

        Paramctaretenciones0Param = New SqlClient.SqlParameter("@Ctaretenciones0", SqlDbType.NVarChar)
        Paramctaretenciones0Param.Value = Ctaretenciones0
        Comando2.Parameters.Add(Paramctaretenciones0Param)


        Paramivarepercutido1Param = New SqlClient.SqlParameter("@Ivarepercutido1", SqlDbType.Float)
        Paramivarepercutido1Param.Value = Ivarepercutido1
        Comando2.Parameters.Add(Paramivarepercutido1Param)

        Paramctarepercutido1Param = New SqlClient.SqlParameter("@Ctarepercutido1", SqlDbType.NVarChar)
        Paramctarepercutido1Param.Value = Ctarepercutido1
        Comando2.Parameters.Add(Paramctarepercutido1Param)


        Paramivasoportado1Param = New SqlClient.SqlParameter("@Ivasoportado1", SqlDbType.Float)
        Paramivasoportado1Param.Value = Ivasoportado1
        Comando2.Parameters.Add(Paramivasoportado1Param)

        Paramctasoportado1Param = New SqlClient.SqlParameter("@Ctasoportado1", SqlDbType.NVarChar)
        Paramctasoportado1Param.Value = Ctasoportado1
        Comando2.Parameters.Add(Paramctasoportado1Param)

        Paramrecargo1Param = New SqlClient.SqlParameter("@Recargo1", SqlDbType.Float)
        Paramrecargo1Param.Value = Recargo1
        Comando2.Parameters.Add(Paramrecargo1Param)

        Paramctarecargo1Param = New SqlClient.SqlParameter("@Ctarecargo1", SqlDbType.NVarChar)
        Paramctarecargo1Param.Value = Ctarecargo1
        Comando2.Parameters.Add(Paramctarecargo1Param)

        Paramretenciones1Param = New SqlClient.SqlParameter("@Retenciones1", SqlDbType.Float)
        Paramretenciones1Param.Value = Retenciones1
        Comando2.Parameters.Add(Paramretenciones1Param)

        Paramctaretenciones1Param = New SqlClient.SqlParameter("@Ctaretenciones1", SqlDbType.NVarChar)
        Paramctaretenciones1Param.Value = Ctaretenciones1
        Comando2.Parameters.Add(Paramctaretenciones1Param)


        Paramivarepercutido2Param = New SqlClient.SqlParameter("@Ivarepercutido2", SqlDbType.Float)
        Paramivarepercutido2Param.Value = Ivarepercutido2
        Comando2.Parameters.Add(Paramivarepercutido2Param)

        Paramctarepercutido2Param = New SqlClient.SqlParameter("@Ctarepercutido2", SqlDbType.NVarChar)
        Paramctarepercutido2Param.Value = Ctarepercutido2
        Comando2.Parameters.Add(Paramctarepercutido2Param)


        Paramivasoportado2Param = New SqlClient.SqlParameter("@Ivasoportado2", SqlDbType.Float)
        Paramivasoportado2Param.Value = Ivasoportado2
        Comando2.Parameters.Add(Paramivasoportado2Param)

        Paramctasoportado2Param = New SqlClient.SqlParameter("@Ctasoportado2", SqlDbType.NVarChar)
        Paramctasoportado2Param.Value = Ctasoportado2
        Comando2.Parameters.Add(Paramctasoportado2Param)

        Paramrecargo2Param = New SqlClient.SqlParameter("@Recargo2", SqlDbType.Float)
        Paramrecargo2Param.Value = Recargo2
        Comando2.Parameters.Add(Paramrecargo2Param)

        Paramctarecargo2Param = New SqlClient.SqlParameter("@Ctarecargo2", SqlDbType.NVarChar)
        Paramctarecargo2Param.Value = Ctarecargo2
        Comando2.Parameters.Add(Paramctarecargo2Param)

        Paramretenciones2Param = New SqlClient.SqlParameter("@Retenciones2", SqlDbType.Float)
        Paramretenciones2Param.Value = Retenciones2
        Comando2.Parameters.Add(Paramretenciones2Param)

        Paramctaretenciones2Param = New SqlClient.SqlParameter("@Ctaretenciones2", SqlDbType.NVarChar)
        Paramctaretenciones2Param.Value = Ctaretenciones2
        Comando2.Parameters.Add(Paramctaretenciones2Param)


        Paramivarepercutido3Param = New SqlClient.SqlParameter("@Ivarepercutido3", SqlDbType.Float)
        Paramivarepercutido3Param.Value = Ivarepercutido3
        Comando2.Parameters.Add(Paramivarepercutido3Param)

        Paramctarepercutido3Param = New SqlClient.SqlParameter("@Ctarepercutido3", SqlDbType.NVarChar)
        Paramctarepercutido3Param.Value = Ctarepercutido3
        Comando2.Parameters.Add(Paramctarepercutido3Param)


        Paramivasoportado3Param = New SqlClient.SqlParameter("@Ivasoportado3", SqlDbType.Float)
        Paramivasoportado3Param.Value = Ivasoportado3
        Comando2.Parameters.Add(Paramivasoportado3Param)

        Paramctasoportado3Param = New SqlClient.SqlParameter("@Ctasoportado3", SqlDbType.NVarChar)
        Paramctasoportado3Param.Value = Ctasoportado3
        Comando2.Parameters.Add(Paramctasoportado3Param)

        Paramrecargo3Param = New SqlClient.SqlParameter("@Recargo3", SqlDbType.Float)
        Paramrecargo3Param.Value = Recargo3
        Comando2.Parameters.Add(Paramrecargo3Param)

        Paramctarecargo3Param = New SqlClient.SqlParameter("@Ctarecargo3", SqlDbType.NVarChar)
        Paramctarecargo3Param.Value = Ctarecargo3
        Comando2.Parameters.Add(Paramctarecargo3Param)

        Paramretenciones3Param = New SqlClient.SqlParameter("@Retenciones3", SqlDbType.Float)
        Paramretenciones3Param.Value = Retenciones3
        Comando2.Parameters.Add(Paramretenciones3Param)

        Paramctaretenciones3Param = New SqlClient.SqlParameter("@Ctaretenciones3", SqlDbType.NVarChar)
        Paramctaretenciones3Param.Value = Ctaretenciones3
        Comando2.Parameters.Add(Paramctaretenciones3Param)


        Paramivarepercutido4Param = New SqlClient.SqlParameter("@Ivarepercutido4", SqlDbType.Float)
        Paramivarepercutido4Param.Value = Ivarepercutido4
        Comando2.Parameters.Add(Paramivarepercutido4Param)

        Paramctarepercutido4Param = New SqlClient.SqlParameter("@Ctarepercutido4", SqlDbType.NVarChar)
        Paramctarepercutido4Param.Value = Ctarepercutido4
        Comando2.Parameters.Add(Paramctarepercutido4Param)


        Paramivasoportado4Param = New SqlClient.SqlParameter("@Ivasoportado4", SqlDbType.Float)
        Paramivasoportado4Param.Value = Ivasoportado4
        Comando2.Parameters.Add(Paramivasoportado4Param)

        Paramctasoportado4Param = New SqlClient.SqlParameter("@Ctasoportado4", SqlDbType.NVarChar)
        Paramctasoportado4Param.Value = Ctasoportado4
        Comando2.Parameters.Add(Paramctasoportado4Param)

        Paramrecargo4Param = New SqlClient.SqlParameter("@Recargo4", SqlDbType.Float)
        Paramrecargo4Param.Value = Recargo4
        Comando2.Parameters.Add(Paramrecargo4Param)

        Paramctarecargo4Param = New SqlClient.SqlParameter("@Ctarecargo4", SqlDbType.NVarChar)
        Paramctarecargo4Param.Value = Ctarecargo4
        Comando2.Parameters.Add(Paramctarecargo4Param)

        Paramretenciones4Param = New SqlClient.SqlParameter("@Retenciones4", SqlDbType.Float)
        Paramretenciones4Param.Value = Retenciones4
        Comando2.Parameters.Add(Paramretenciones4Param)

        Paramctaretenciones4Param = New SqlClient.SqlParameter("@Ctaretenciones4", SqlDbType.NVarChar)
        Paramctaretenciones4Param.Value = Ctaretenciones4
        Comando2.Parameters.Add(Paramctaretenciones4Param)

        ' Ctaimportacion and Ctaexportacion follow the five groups, but because parameters are
        ' bound by name their position in the collection carries no meaning.
        ParamCtaimportacion2 = New SqlClient.SqlParameter("@Ctaimportacion", SqlDbType.NVarChar)
        ParamCtaimportacion2.Value = Ctaimportacion
        Comando2.Parameters.Add(ParamCtaimportacion2)

        ParamCtaexportacion2 = New SqlClient.SqlParameter("@Ctaexportacion", SqlDbType.NVarChar)
        ParamCtaexportacion2.Value = Ctaexportacion
        Comando2.Parameters.Add(ParamCtaexportacion2)

        ' The name @RETURN_VALUE serves to find this parameter again in the collection after
        ' execution; its value comes from the procedure's RETURN.
        ParamRETURN_VALUE2 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRETURN_VALUE2.Direction = ParameterDirection.ReturnValue
        Comando2.Parameters.Add(ParamRETURN_VALUE2)

        Try
            ' Every parameter is sent in this one call. A type conversion failure, a missing
            ' procedure or an error raised inside the procedure surfaces here as an exception.
            Comando2.ExecuteNonQuery()

            ' The Int return value is read as Integer, the type this method returns.
            Resultado = CInt(Comando2.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the procedure succeeded or not. With no Catch here,
            ' errors from the call reach the caller unchanged.
            ConexionInterna2.Close()
        End Try

        Return Resultado


    End Function

    '_______________________________________________________________________
    'Añade nueva Sección
    '_______________________________________________________________________
    Public Function NuevaSeccion(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True, Optional ByVal VisibleTpv As Boolean = True, Optional ByVal path As String = "") As Integer
        ' Holds the procedure's RETURN value, read after execution in the Try below.
        Dim Resultado As Integer

        ' A fresh connection per call, closed in the Finally below, so nothing is shared with the
        ' other methods.
        Dim ConexionInterna1 As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If ConexionInterna1.State <> ConnectionState.Open Then
                ConexionInterna1.Open()
            End If

        Catch ex As SqlClient.SqlException
            ' Reported to the user, then passed on to the caller.
            MessageBox.Show(ex.Message)
            ' Rethrown after the message, so a failed Open never reaches the procedure call.
            Throw

        End Try

        Dim Comando1 As New SqlClient.SqlCommand
        ' Five parameters: four carry input values and one receives the return value. ParamImagen
        ' carries the argument named path.
        Dim ParamDescripcion1, ParamVisible1, ParamVisibleTpv1, ParamImagen, ParamRETURN_VALUE1 As SqlClient.SqlParameter

        Comando1.Connection = ConexionInterna1
        Comando1.CommandText = "dbo.gestion_NuevaSeccion"
        Comando1.CommandType = CommandType.StoredProcedure


        ParamDescripcion1 = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ParamDescripcion1.Value = Descripcion
        Comando1.Parameters.Add(ParamDescripcion1)

        ParamVisible1 = New SqlClient.SqlParameter("@Visible", SqlDbType.Bit)
        ParamVisible1.Value = Visible
        Comando1.Parameters.Add(ParamVisible1)

        ' The SQL name here is @Visibletpv. VisibleTpv defaults to True, which is sent as 1.
        ParamVisibleTpv1 = New SqlClient.SqlParameter("@Visibletpv", SqlDbType.Bit)
        ParamVisibleTpv1.Value = VisibleTpv
        Comando1.Parameters.Add(ParamVisibleTpv1)

        ' The argument path reaches the procedure as @imagen, and its default empty string is sent
        ' as empty text, not as NULL.
        ParamImagen = New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        ParamImagen.Value = path
        Comando1.Parameters.Add(ParamImagen)

        ' Looked up again by this name after execution to obtain the procedure's RETURN value.
        ParamRETURN_VALUE1 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRETURN_VALUE1.Direction = ParameterDirection.ReturnValue
        Comando1.Parameters.Add(ParamRETURN_VALUE1)

        Try
            ' Any error raised by the procedure surfaces here and skips the assignment below.
            Comando1.ExecuteNonQuery()
            Resultado = CInt(Comando1.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection in every outcome; exceptions from the Try continue to the
            ' caller after the close.
            ConexionInterna1.Close()
        End Try
        ' Reached only when ExecuteNonQuery and the CInt conversion both succeeded.
        Return Resultado
    End Function

End Class
End Namespace
