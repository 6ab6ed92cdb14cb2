' Sends updates to SQL Server stored procedures from a data-access class, one function per
' procedure: a course enrolment row through dbo.gestion_ActualizaAlumcur, a copier record through
' dbo.gestion_ActualizaFotocopiadora, and a counter-type record through
' dbo.gestion_ActualizaTipoContadorFotocopia. Each function opens its own connection from the
' connection string it is given and builds a stored-procedure command. It adds one typed parameter
' per argument plus a return-value parameter, runs the command and hands the procedure's integer
' return code back to the caller. No connection, command or other state is kept between calls, so
' the functions can be called in any order. Failures while opening are shown in a message box and
' rethrown, while failures during execution propagate unchanged after the connection is closed.
#Region " Librerias "
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Imports Microsoft.VisualBasic
Imports Microsoft.Win32
#End Region
Namespace Datos
Partial Public Class Modifica

#Region "Funciones Públicas"

    ''' <summary>
    ''' Opens a fresh connection, passes every argument to dbo.gestion_ActualizaAlumcur as a typed
    ''' parameter, and returns the procedure's RETURN code. Any meaning of that code, such as
    ''' success or failure, is decided by the procedure rather than by this function. Callers must
    ''' catch exceptions from both the open and the execute steps, because neither is swallowed
    ''' here.
    ''' </summary>
    Public Function ActualizaAlumcur(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idcurso As String, ByVal alumno As Integer, ByVal convocatoria As Integer, ByVal gestiontitulo As Boolean, ByVal idtitulo As Integer, ByVal tasa1 As Double, ByVal tasa2 As Double, ByVal tasa3 As Double, ByVal certificado1 As Double, ByVal certificado2 As Double, ByVal certificado3 As Double, ByVal fecha1 As Date, ByVal fecha2 As Date, ByVal fecha3 As Date, ByVal fecha4 As Date, ByVal fecha5 As Date, ByVal fecha6 As Date, ByVal obs As String, ByVal dato1 As Integer, ByVal dato2 As Integer, ByVal preciopagar As Double, ByVal lugarexamen As String, ByVal entrega As Double, ByVal idagente As Integer, ByVal comision As Double, ByVal idfpago As Integer, ByVal fechapago As Date, ByVal tipogestion As Integer, ByVal dato3 As Boolean, ByVal dato4 As Boolean) As Integer
        'Creamos la conexion a la base de datos
        Dim SqlConexion As New SqlConnection(CadenaConexion)
        ' Only a SqlException from Open is caught and shown to the user, then rethrown; any other
        ' exception type raised by Open propagates to the caller.
        Try
            ' A newly constructed SqlConnection starts in the Closed state, so Open runs on every
            ' call. The State test only guards against opening twice.
            If SqlConexion.State <> ConnectionState.Open Then SqlConexion.Open()
        Catch ex As SqlException
            ' The message box appears before the exception leaves this function, so a caller that
            ' also reports the error will show it to the user a second time.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace. The
            ' caller therefore sees the real failure point inside Open.
            Throw
        End Try

        Dim SqlCmd As New SqlCommand
        ' The command borrows the connection that was opened above. ExecuteNonQuery requires that
        ' connection to be open when it runs, which is why the open step comes first.
        SqlCmd.Connection = SqlConexion

        'Definimos el procedimiento mediante el command object
        SqlCmd.CommandText = "dbo.gestion_ActualizaAlumcur"
        ' With StoredProcedure, CommandText is treated as a procedure name and SqlClient matches
        ' parameters by name, not by position. Each name string must match the procedure's
        ' parameter exactly, but the order of the Add calls does not matter.
        SqlCmd.CommandType = CommandType.StoredProcedure

        'Agregamos los parametros que recibe el procedimiento
        Dim SQLParamIDCodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        ' Value-type arguments such as this Integer are never Nothing, so a zero is sent as 0 and
        ' never as SQL NULL. If the procedure needs NULL for "no value", the caller cannot express
        ' it through this signature.
        SQLParamIDCodigo.Value = idcodigo
        SqlCmd.Parameters.Add(SQLParamIDCodigo)

        ' No size is given for NVarChar, so SqlClient infers it from the length of the string
        ' assigned. A string passed as Nothing leaves Value null, which SqlClient treats as an
        ' argument that was not supplied rather than as SQL NULL.
        Dim SQLParambidcurso As New SqlParameter("@idcurso", SqlDbType.NVarChar)
        SQLParambidcurso.Value = idcurso
        SqlCmd.Parameters.Add(SQLParambidcurso)

        Dim SQLParamAlumno As New SqlParameter("@alumno", SqlDbType.Int)
        SQLParamAlumno.Value = alumno
        SqlCmd.Parameters.Add(SQLParamAlumno)

        Dim SQLParambconvocatoria As New SqlParameter("@convocatoria", SqlDbType.Int)
        SQLParambconvocatoria.Value = convocatoria
        SqlCmd.Parameters.Add(SQLParambconvocatoria)

        ' Bit parameters carry the Boolean as 1 for True and 0 for False.
        Dim SQLParambgestiontitulo As New SqlParameter("@gestiontitulo", SqlDbType.Bit)
        SQLParambgestiontitulo.Value = gestiontitulo
        SqlCmd.Parameters.Add(SQLParambgestiontitulo)

        Dim SQLParambidtitulo As New SqlParameter("@idtitulo", SqlDbType.Int)
        SQLParambidtitulo.Value = idtitulo
        SqlCmd.Parameters.Add(SQLParambidtitulo)

        ' The Double is converted to money, which keeps only four decimal places. A value such as
        ' 12.34567 therefore cannot reach the procedure exactly, and anything beyond the money
        ' range fails the conversion.
        Dim SQLParamtasa1 As New SqlParameter("@tasa1", SqlDbType.Money)
        SQLParamtasa1.Value = tasa1
        SqlCmd.Parameters.Add(SQLParamtasa1)

        Dim SQLParamtasa2 As New SqlParameter("@tasa2", SqlDbType.Money)
        SQLParamtasa2.Value = tasa2
        SqlCmd.Parameters.Add(SQLParamtasa2)

        Dim SQLParamtasa3 As New SqlParameter("@tasa3", SqlDbType.Money)
        SQLParamtasa3.Value = tasa3
        SqlCmd.Parameters.Add(SQLParamtasa3)

        Dim SQLParamCertificado1 As New SqlParameter("@certificado1", SqlDbType.Money)
        SQLParamCertificado1.Value = certificado1
        SqlCmd.Parameters.Add(SQLParamCertificado1)

        Dim SQLParamCertificado2 As New SqlParameter("@certificado2", SqlDbType.Money)
        SQLParamCertificado2.Value = certificado2
        SqlCmd.Parameters.Add(SQLParamCertificado2)

        Dim SQLParamCertificado3 As New SqlParameter("@certificado3", SqlDbType.Money)
        SQLParamCertificado3.Value = certificado3
        SqlCmd.Parameters.Add(SQLParamCertificado3)

        ' SqlDbType.DateTime covers a narrower range than .NET Date. A Date left at its default
        ' value lies below that range, so execution throws; the Finally block below still closes
        ' the connection in that case.
        Dim SQLParamFecha1 As New SqlParameter("@fecha1", SqlDbType.DateTime)
        SQLParamFecha1.Value = fecha1
        SqlCmd.Parameters.Add(SQLParamFecha1)

        Dim SQLParamFecha2 As New SqlParameter("@fecha2", SqlDbType.DateTime)
        SQLParamFecha2.Value = fecha2
        SqlCmd.Parameters.Add(SQLParamFecha2)

        Dim SQLParamFecha3 As New SqlParameter("@fecha3", SqlDbType.DateTime)
        SQLParamFecha3.Value = fecha3
        SqlCmd.Parameters.Add(SQLParamFecha3)

        Dim SQLParamFecha4 As New SqlParameter("@fecha4", SqlDbType.DateTime)
        SQLParamFecha4.Value = fecha4
        SqlCmd.Parameters.Add(SQLParamFecha4)

        Dim SQLParamFecha5 As New SqlParameter("@fecha5", SqlDbType.DateTime)
        SQLParamFecha5.Value = fecha5
        SqlCmd.Parameters.Add(SQLParamFecha5)

        Dim SQLParamFecha6 As New SqlParameter("@fecha6", SqlDbType.DateTime)
        SQLParamFecha6.Value = fecha6
        SqlCmd.Parameters.Add(SQLParamFecha6)

        ' Observations travel as Unicode text whose size is inferred from the string, so long text
        ' is sent whole and any length limit is enforced by the procedure's declared parameter.
        Dim SQLParamObs As New SqlParameter("@obs", SqlDbType.NVarChar)
        SQLParamObs.Value = obs
        SqlCmd.Parameters.Add(SQLParamObs)

        Dim SQLParamDato1 As New SqlParameter("@dato1", SqlDbType.Int)
        SQLParamDato1.Value = dato1
        SqlCmd.Parameters.Add(SQLParamDato1)

        Dim SQLParamDato2 As New SqlParameter("@dato2", SqlDbType.Int)
        SQLParamDato2.Value = dato2
        SqlCmd.Parameters.Add(SQLParamDato2)

        ' This amount is converted to money like the other currency arguments, with the same
        ' four-decimal limit.
        Dim SQLParamPrecioPagar As New SqlParameter("@preciopagar", SqlDbType.Money)
        SQLParamPrecioPagar.Value = preciopagar
        SqlCmd.Parameters.Add(SQLParamPrecioPagar)

        Dim SQLParamLugarExamen As New SqlParameter("@lugarexamen", SqlDbType.NVarChar)
        SQLParamLugarExamen.Value = lugarexamen
        SqlCmd.Parameters.Add(SQLParamLugarExamen)

        Dim SQLParamEntrega As New SqlParameter("@entrega", SqlDbType.Money)
        SQLParamEntrega.Value = entrega
        SqlCmd.Parameters.Add(SQLParamEntrega)

        Dim SQLParamIdAgente As New SqlParameter("@idagente", SqlDbType.Int)
        SQLParamIdAgente.Value = idagente
        SqlCmd.Parameters.Add(SQLParamIdAgente)

        Dim SQLParamComision As New SqlParameter("@comision", SqlDbType.Money)
        SQLParamComision.Value = comision
        SqlCmd.Parameters.Add(SQLParamComision)

        Dim SQLParamIdFPago As New SqlParameter("@idfpago", SqlDbType.Int)
        SQLParamIdFPago.Value = idfpago
        SqlCmd.Parameters.Add(SQLParamIdFPago)

        ' The payment date goes through the same DateTime conversion as the earlier dates, so a
        ' default Date here also makes execution throw.
        Dim SQLParamFechaPago As New SqlParameter("@fechapago", SqlDbType.DateTime)
        SQLParamFechaPago.Value = fechapago
        SqlCmd.Parameters.Add(SQLParamFechaPago)

        Dim SQLParamTipoGestion As New SqlParameter("@tipogestion", SqlDbType.Int)
        SQLParamTipoGestion.Value = tipogestion
        SqlCmd.Parameters.Add(SQLParamTipoGestion)

        ' Both trailing flags are sent as Bit, so only 0 or 1 reaches the procedure for each.
        Dim SQLParambdato3 As New SqlParameter("@dato3", SqlDbType.Bit)
        SQLParambdato3.Value = dato3
        SqlCmd.Parameters.Add(SQLParambdato3)

        Dim SQLParambdato4 As New SqlParameter("@dato4", SqlDbType.Bit)
        SQLParambdato4.Value = dato4
        SqlCmd.Parameters.Add(SQLParambdato4)

        'Creamos el parametro @RETURN_VALUE
        ' Asumimos que devuelve un entero (32 bits)
        Dim SQLParamReturnValue As SqlParameter
        ' The name given to a ReturnValue parameter is only a lookup key for reading it back.
        ' SqlClient fills it from the procedure's RETURN statement, and a procedure that ends
        ' without an explicit RETURN yields 0.
        SQLParamReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Without this Direction the parameter would be sent as an extra input argument and the
        ' procedure's return code would never be captured.
        SQLParamReturnValue.Direction = ParameterDirection.ReturnValue
        SqlCmd.Parameters.Add(SQLParamReturnValue)

        Dim SPReturnValue As Short
        'Ejecutamos el precedimiento
        Try
            ' The rows-affected count from ExecuteNonQuery is discarded; the function's result
            ' comes only from the return-value parameter. Errors raised here are not caught and
            ' get no message box, unlike those from Open.
            SqlCmd.ExecuteNonQuery()

            ' The Int return code is narrowed to Short here, so it must lie between -32768 and 32767.
            ' A code such as 40000 throws an OverflowException at the assignment below, and the Return
            ' then widens the value back to Integer.
            'Recoge el valor devuelto por el Stored Procedure

            SPReturnValue = SqlCmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' Cleanup runs whether execution succeeded or threw. The command is released first,
            ' then the connection is closed, so no connection is left open after the function
            ' exits.
            SqlCmd.Dispose()
            'Cerramos la conexion
            SqlConexion.Close()
        End Try

        ' When execution throws, control never reaches this Return, so a return code is only
        ' produced for a completed call.
        Return SPReturnValue
    End Function

    ''' <summary>
    ''' A Function declared without an access modifier inside a class is Public in Visual Basic, so
    ''' this one is callable from outside just like the others. It follows the same open, bind,
    ''' execute and close sequence for dbo.gestion_ActualizaFotocopiadora and keeps the return code
    ''' as a full Integer.
    ''' </summary>
    Function ActualizaFotocopiadora(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal descripcion As String, ByVal idarticulo As String, ByVal nli As Integer, ByVal idcontrato As Integer, ByVal conceptofactura As String _
                        , ByVal observaciones As String, ByVal idestado As Integer, ByVal idcomercial As Integer, ByVal nserie As String, ByVal idprivado As String, ByVal idtipocontador As Integer _
                        , ByVal idtipolectura As Integer, ByVal fecanterior As Date, ByVal lecanterior As Integer, ByVal fecactual As Date, ByVal lecactual As Integer, ByVal copia As Integer _
                        , ByVal copiaminima As Integer, ByVal bonificacion As Double, ByVal precio As Double, ByVal dto As Double, ByVal fecinstalacion As Date, ByVal finiciocontrato As Date _
                        , ByVal fincontrato As Date, ByVal fingarantia As Date, ByVal importeminimofac As Double, ByVal idmantenimiento As Integer, ByVal fecultfac As Date, ByVal idcliente As Integer _
                        , ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idproveedor As Integer, ByVal ejercicioc As Integer, ByVal centroc As Integer _
                        , ByVal seriec As String, ByVal numeroc As Integer, ByVal feccompra As Date, ByVal facturacada As Integer, ByVal copias As Boolean, ByVal consumibles As Boolean, ByVal piezas As Boolean _
                        , ByVal desplazamiento As Boolean, ByVal horas As Boolean, ByVal dietas As Boolean, ByVal salida As Boolean, ByVal idtecnico As Integer, ByVal kitcopias As Double, ByVal copiascontratadas As Integer _
                        , ByVal visitas As Integer, ByVal imagen As String, ByVal ean As String, ByVal contadores As Integer, ByVal preciocompra As Double, ByVal preciofijo As Double, ByVal idfpago As Integer, ByVal costecopia As Double) As Integer
        'Creamos la conexion a la base de datos
        Dim SqlConexion As New SqlConnection(CadenaConexion)
        ' Only a SqlException from Open is caught and shown to the user, then rethrown; any other
        ' exception type raised by Open propagates to the caller.
        Try
            ' As in the other functions, the connection is freshly constructed and closed, so Open
            ' always runs here.
            If SqlConexion.State <> ConnectionState.Open Then SqlConexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' The SqlException is rethrown unchanged after the user has seen its message, so the
            ' caller still has to handle it.
            Throw
        End Try

        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = SqlConexion
        'Definimos el procedimiento mediante el command object
        sqlcmd.CommandText = "dbo.gestion_ActualizaFotocopiadora"
        ' Parameters are bound by name for stored procedures, so adding a new argument means
        ' adding a parameter whose name string matches the procedure; its position in this list is
        ' irrelevant.
        sqlcmd.CommandType = CommandType.StoredProcedure

        Dim SQLParamIDCodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        SQLParamIDCodigo.Value = idcodigo
        sqlcmd.Parameters.Add(SQLParamIDCodigo)

        ' Descriptive text goes as NVarChar with its size inferred from the value, so Unicode
        ' characters are preserved.
        Dim SQLParamDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        SQLParamDescripcion.Value = descripcion
        sqlcmd.Parameters.Add(SQLParamDescripcion)

        Dim SQLParamidarticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        SQLParamidarticulo.Value = idarticulo
        sqlcmd.Parameters.Add(SQLParamidarticulo)

        ' Counters, identifiers and readings below are passed as Int, so each must fit in a signed
        ' 32-bit value, which the Integer arguments already guarantee.
        Dim SQLParamnli As New SqlParameter("@nli", SqlDbType.Int)
        SQLParamnli.Value = nli
        sqlcmd.Parameters.Add(SQLParamnli)

        Dim SQLParamidcontrato As New SqlParameter("@idcontrato", SqlDbType.Int)
        SQLParamidcontrato.Value = idcontrato
        sqlcmd.Parameters.Add(SQLParamidcontrato)

        Dim SQLParamconceptofactura As New SqlParameter("@conceptofactura", SqlDbType.NVarChar)
        SQLParamconceptofactura.Value = conceptofactura
        sqlcmd.Parameters.Add(SQLParamconceptofactura)

        Dim SQLParamObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        SQLParamObservaciones.Value = observaciones
        sqlcmd.Parameters.Add(SQLParamObservaciones)

        Dim SQLParamidestado As New SqlParameter("@idestado", SqlDbType.Int)
        SQLParamidestado.Value = idestado
        sqlcmd.Parameters.Add(SQLParamidestado)

        Dim SQLParamidcomercial As New SqlParameter("@idcomercial", SqlDbType.Int)
        SQLParamidcomercial.Value = idcomercial
        sqlcmd.Parameters.Add(SQLParamidcomercial)

        Dim SQLParamnserie As New SqlParameter("@nserie", SqlDbType.NVarChar)
        SQLParamnserie.Value = nserie
        sqlcmd.Parameters.Add(SQLParamnserie)

        Dim SQLParamidprivado As New SqlParameter("@idprivado", SqlDbType.NVarChar)
        SQLParamidprivado.Value = idprivado
        sqlcmd.Parameters.Add(SQLParamidprivado)

        Dim SQLParamidtipocontador As New SqlParameter("@idtipocontador", SqlDbType.Int)
        SQLParamidtipocontador.Value = idtipocontador
        sqlcmd.Parameters.Add(SQLParamidtipocontador)

        Dim SQLParamidtipolectura As New SqlParameter("@idtipolectura", SqlDbType.Int)
        SQLParamidtipolectura.Value = idtipolectura
        sqlcmd.Parameters.Add(SQLParamidtipolectura)

        ' The previous and current readings are each sent as a date plus an Int value. Any
        ' comparison or difference between them is left to the procedure, because nothing is
        ' calculated here.
        Dim SQLParamfecanterior As New SqlParameter("@fecanterior", SqlDbType.DateTime)
        SQLParamfecanterior.Value = fecanterior
        sqlcmd.Parameters.Add(SQLParamfecanterior)

        Dim SQLParamlecanterior As New SqlParameter("@lecanterior", SqlDbType.Int)
        SQLParamlecanterior.Value = lecanterior
        sqlcmd.Parameters.Add(SQLParamlecanterior)

        Dim SQLParamfecactual As New SqlParameter("@fecactual", SqlDbType.DateTime)
        SQLParamfecactual.Value = fecactual
        sqlcmd.Parameters.Add(SQLParamfecactual)

        Dim SQLParamlecactual As New SqlParameter("@lecactual", SqlDbType.Int)
        SQLParamlecactual.Value = lecactual
        sqlcmd.Parameters.Add(SQLParamlecactual)

        Dim SQLParamCopia As New SqlParameter("@copia", SqlDbType.Int)
        SQLParamCopia.Value = copia
        sqlcmd.Parameters.Add(SQLParamCopia)

        Dim SQLParamCopiaminima As New SqlParameter("@copiaminima", SqlDbType.Int)
        SQLParamCopiaminima.Value = copiaminima
        sqlcmd.Parameters.Add(SQLParamCopiaminima)

        ' Float keeps the full Double precision for bonificacion and dto. The neighbouring
        ' currency arguments are instead cut to money's four decimal places.
        Dim SQLParamBonificacion As New SqlParameter("@bonificacion", SqlDbType.Float)
        SQLParamBonificacion.Value = bonificacion
        sqlcmd.Parameters.Add(SQLParamBonificacion)

        Dim SQLParamPrecio As New SqlParameter("@precio", SqlDbType.Money)
        SQLParamPrecio.Value = precio
        sqlcmd.Parameters.Add(SQLParamPrecio)

        Dim SQLParamDto As New SqlParameter("@dto", SqlDbType.Float)
        SQLParamDto.Value = dto
        sqlcmd.Parameters.Add(SQLParamDto)

        ' The installation, contract, guarantee, last-invoice and purchase dates all go through
        ' DateTime conversion, so each of them must be set to a date inside that type's range or
        ' execution throws.
        Dim SQLParamfecinstalacion As New SqlParameter("@fecinstalacion", SqlDbType.DateTime)
        SQLParamfecinstalacion.Value = fecinstalacion
        sqlcmd.Parameters.Add(SQLParamfecinstalacion)

        Dim SQLParamfiniciocontrato As New SqlParameter("@finiciocontrato", SqlDbType.DateTime)
        SQLParamfiniciocontrato.Value = finiciocontrato
        sqlcmd.Parameters.Add(SQLParamfiniciocontrato)

        Dim SQLParamfincontrato As New SqlParameter("@fincontrato", SqlDbType.DateTime)
        SQLParamfincontrato.Value = fincontrato
        sqlcmd.Parameters.Add(SQLParamfincontrato)

        Dim SQLParamfingarantia As New SqlParameter("@fingarantia", SqlDbType.DateTime)
        SQLParamfingarantia.Value = fingarantia
        sqlcmd.Parameters.Add(SQLParamfingarantia)

        Dim SQLParamimporteminimofac As New SqlParameter("@importeminimofac", SqlDbType.Money)
        SQLParamimporteminimofac.Value = importeminimofac
        sqlcmd.Parameters.Add(SQLParamimporteminimofac)

        Dim SQLParamidmantenimiento As New SqlParameter("@idmantenimiento", SqlDbType.Int)
        SQLParamidmantenimiento.Value = idmantenimiento
        sqlcmd.Parameters.Add(SQLParamidmantenimiento)

        Dim SQLParamfecultfac As New SqlParameter("@fecultfac", SqlDbType.DateTime)
        SQLParamfecultfac.Value = fecultfac
        sqlcmd.Parameters.Add(SQLParamfecultfac)

        Dim SQLParamidcliente As New SqlParameter("@idcliente", SqlDbType.Int)
        SQLParamidcliente.Value = idcliente
        sqlcmd.Parameters.Add(SQLParamidcliente)

        Dim SQLParamejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        SQLParamejercicio.Value = ejercicio
        sqlcmd.Parameters.Add(SQLParamejercicio)

        Dim SQLParamcentro As New SqlParameter("@centro", SqlDbType.Int)
        SQLParamcentro.Value = centro
        sqlcmd.Parameters.Add(SQLParamcentro)

        ' Char is fixed-length and non-Unicode. The size comes from the string, and characters
        ' outside the server's code page cannot be represented in it.
        Dim SQLParamSerie As New SqlParameter("@serie", SqlDbType.Char)
        SQLParamSerie.Value = serie
        sqlcmd.Parameters.Add(SQLParamSerie)

        Dim SQLParamNumero As New SqlParameter("@numero", SqlDbType.Int)
        SQLParamNumero.Value = numero
        sqlcmd.Parameters.Add(SQLParamNumero)

        Dim SQLParamIdProveedor As New SqlParameter("@idproveedor", SqlDbType.Int)
        SQLParamIdProveedor.Value = idproveedor
        sqlcmd.Parameters.Add(SQLParamIdProveedor)

        ' The local variable name differs from the parameter it builds. Only the string
        ' "@ejercicioc" is seen by the procedure, so renaming variables changes nothing, but
        ' editing the string changes which procedure parameter is filled.
        Dim SQLParamejerciciop As New SqlParameter("@ejercicioc", SqlDbType.Int)
        SQLParamejerciciop.Value = ejercicioc
        sqlcmd.Parameters.Add(SQLParamejerciciop)

        Dim SQLParamcentroc As New SqlParameter("@centroc", SqlDbType.Int)
        SQLParamcentroc.Value = centroc
        sqlcmd.Parameters.Add(SQLParamcentroc)

        ' Same situation as above: this variable carries @seriec, sent as non-Unicode Char with
        ' its size taken from the value.
        Dim SQLParamserieP As New SqlParameter("@seriec", SqlDbType.Char)
        SQLParamserieP.Value = seriec
        sqlcmd.Parameters.Add(SQLParamserieP)

        Dim SQLParamNumeroP As New SqlParameter("@numeroc", SqlDbType.Int)
        SQLParamNumeroP.Value = numeroc
        sqlcmd.Parameters.Add(SQLParamNumeroP)

        Dim SQLParamFecCompra As New SqlParameter("@feccompra", SqlDbType.DateTime)
        SQLParamFecCompra.Value = feccompra
        sqlcmd.Parameters.Add(SQLParamFecCompra)

        Dim SQLParamfacturacada As New SqlParameter("@facturacada", SqlDbType.Int)
        SQLParamfacturacada.Value = facturacada
        sqlcmd.Parameters.Add(SQLParamfacturacada)

        ' The following group of flags is sent as Bit values, one per Boolean argument, with True
        ' mapped to 1.
        Dim SQLParamcopias As New SqlParameter("@copias", SqlDbType.Bit)
        SQLParamcopias.Value = copias
        sqlcmd.Parameters.Add(SQLParamcopias)

        Dim SQLParamconsumibles As New SqlParameter("@consumibles", SqlDbType.Bit)
        SQLParamconsumibles.Value = consumibles
        sqlcmd.Parameters.Add(SQLParamconsumibles)

        Dim SQLParamPiezas As New SqlParameter("@piezas", SqlDbType.Bit)
        SQLParamPiezas.Value = piezas
        sqlcmd.Parameters.Add(SQLParamPiezas)

        Dim SQLParamdesplazamiento As New SqlParameter("@desplazamiento", SqlDbType.Bit)
        SQLParamdesplazamiento.Value = desplazamiento
        sqlcmd.Parameters.Add(SQLParamdesplazamiento)

        Dim SQLParamHoras As New SqlParameter("@horas", SqlDbType.Bit)
        SQLParamHoras.Value = horas
        sqlcmd.Parameters.Add(SQLParamHoras)

        Dim SQLParamDietas As New SqlParameter("@dietas", SqlDbType.Bit)
        SQLParamDietas.Value = dietas
        sqlcmd.Parameters.Add(SQLParamDietas)

        Dim SQLParamSalida As New SqlParameter("@salida", SqlDbType.Bit)
        SQLParamSalida.Value = salida
        sqlcmd.Parameters.Add(SQLParamSalida)

        Dim SQLParamidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        SQLParamidtecnico.Value = idtecnico
        sqlcmd.Parameters.Add(SQLParamidtecnico)

        ' Although named like a count, kitcopias is declared Double and sent as money, so it is
        ' limited to four decimal places.
        Dim SQLParamkitcopias As New SqlParameter("@kitcopias", SqlDbType.Money)
        SQLParamkitcopias.Value = kitcopias
        sqlcmd.Parameters.Add(SQLParamkitcopias)

        Dim SQLParamcopiascontratadas As New SqlParameter("@copiascontratadas", SqlDbType.Int)
        SQLParamcopiascontratadas.Value = copiascontratadas
        sqlcmd.Parameters.Add(SQLParamcopiascontratadas)

        Dim SQLParamvisitas As New SqlParameter("@visitas", SqlDbType.Int)
        SQLParamvisitas.Value = visitas
        sqlcmd.Parameters.Add(SQLParamvisitas)

        ' The image argument is sent as Unicode text, not as binary data, so only a string value
        ' can be passed here.
        Dim SQLParamimagen As New SqlParameter("@imagen", SqlDbType.NVarChar)
        SQLParamimagen.Value = imagen
        sqlcmd.Parameters.Add(SQLParamimagen)

        Dim SQLParamEan As New SqlParameter("@ean", SqlDbType.NVarChar)
        SQLParamEan.Value = ean
        sqlcmd.Parameters.Add(SQLParamEan)

        Dim SQLParamContadores As New SqlParameter("@contadores", SqlDbType.Int)
        SQLParamContadores.Value = contadores
        sqlcmd.Parameters.Add(SQLParamContadores)

        Dim SQLParamPreciocompra As New SqlParameter("@preciocompra", SqlDbType.Money)
        SQLParamPreciocompra.Value = preciocompra
        sqlcmd.Parameters.Add(SQLParamPreciocompra)

        Dim SQLParamPreciofijo As New SqlParameter("@preciofijo", SqlDbType.Money)
        SQLParamPreciofijo.Value = preciofijo
        sqlcmd.Parameters.Add(SQLParamPreciofijo)

        Dim SQLParamIdFPago As New SqlParameter("@idfpago", SqlDbType.Int)
        SQLParamIdFPago.Value = idfpago
        sqlcmd.Parameters.Add(SQLParamIdFPago)

        ' The per-copy cost is the last input parameter. Because binding is by name, the
        ' return-value parameter added after it does not shift any input.
        Dim SQLParamCosteCopia As New SqlParameter("@costecopia", SqlDbType.Money)
        SQLParamCosteCopia.Value = costecopia
        sqlcmd.Parameters.Add(SQLParamCosteCopia)

        'Creamos el parametro @RETURN_VALUE
        ' Asumimos que devuelve un entero (32 bits)
        Dim SQLParamReturnValue As SqlParameter
        ' As in the other functions, this parameter only receives the procedure's RETURN code and
        ' sends nothing to the server.
        SQLParamReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLParamReturnValue.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(SQLParamReturnValue)

        ' Declared Integer, so the whole Int range of the return code reaches the caller without
        ' narrowing.
        Dim SPReturnValue As Integer
        'Ejecutamos el precedimiento
        Try
            ' Execution errors, including out-of-range dates or money values and errors raised
            ' inside the procedure, propagate directly to the caller.
            sqlcmd.ExecuteNonQuery()


            'Recoge el valor devuelto por el Stored Procedure
            SPReturnValue = sqlcmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' The command is released and the connection closed on both the success path and the
            ' exception path.
            sqlcmd.Dispose()
            'Cerramos la conexion
            SqlConexion.Close()
        End Try

        ' Returns the code captured from the procedure. A caller that needs to tell outcomes apart
        ' must compare it against values the procedure itself defines.
        Return SPReturnValue
    End Function

    ''' <summary>
    ''' Sends counter-type data for a copier to dbo.gestion_ActualizaTipoContadorFotocopia with the
    ''' same connection handling as the function above. It takes idmaquina as an Int where
    ''' ActualizaFotocopiadora takes idarticulo as text. It also omits the installation, contract,
    ''' purchase, invoicing-series and service-flag arguments, so only the fields listed here are
    ''' sent.
    ''' </summary>
    Public Function ActualizaTipoContadorFotocopia(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal descripcion As String, ByVal idmaquina As Integer, ByVal nli As Integer, ByVal idcontrato As Integer, ByVal conceptofactura As String _
                        , ByVal observaciones As String, ByVal idestado As Integer, ByVal idcomercial As Integer, ByVal nserie As String, ByVal idprivado As String, ByVal idtipocontador As Integer _
                        , ByVal idtipolectura As Integer, ByVal fecanterior As Date, ByVal lecanterior As Integer, ByVal fecactual As Date, ByVal lecactual As Integer, ByVal copia As Integer _
                        , ByVal copiaminima As Integer, ByVal bonificacion As Double, ByVal precio As Double, ByVal dto As Double, ByVal importeminimofac As Double, ByVal idmantenimiento As Integer, ByVal fecultfac As Date, ByVal idcliente As Integer, ByVal kitcopias As Double, ByVal copiascontratadas As Integer, ByVal visitas As Integer, ByVal idfpago As Integer, ByVal costecopia As Double) As Integer
        'Creamos la conexion a la base de datos
        Dim SqlConexion As New SqlConnection(CadenaConexion)
        ' Only a SqlException from Open is caught and shown to the user, then rethrown; any other
        ' exception type raised by Open propagates to the caller.
        Try
            ' The fresh connection is opened here; an SqlException is shown to the user and
            ' rethrown, and other exception types pass straight through.
            If SqlConexion.State <> ConnectionState.Open Then SqlConexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' The rethrow keeps the original stack trace and stops the function before any command
            ' is built.
            Throw
        End Try

        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = SqlConexion
        'Definimos el procedimiento mediante el command object
        sqlcmd.CommandText = "dbo.gestion_ActualizaTipoContadorFotocopia"
        ' Parameter names below must match dbo.gestion_ActualizaTipoContadorFotocopia exactly,
        ' since SqlClient binds stored-procedure parameters by name.
        sqlcmd.CommandType = CommandType.StoredProcedure

        Dim SQLParamIDCodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        SQLParamIDCodigo.Value = idcodigo
        sqlcmd.Parameters.Add(SQLParamIDCodigo)

        Dim SQLParamDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        SQLParamDescripcion.Value = descripcion
        sqlcmd.Parameters.Add(SQLParamDescripcion)

        ' The machine is identified by an Int here, so a caller holding the article code used by
        ' ActualizaFotocopiadora cannot pass it to this function.
        Dim SQLParamidmaquina As New SqlParameter("@idmaquina", SqlDbType.Int)
        SQLParamidmaquina.Value = idmaquina
        sqlcmd.Parameters.Add(SQLParamidmaquina)

        Dim SQLParamnli As New SqlParameter("@nli", SqlDbType.Int)
        SQLParamnli.Value = nli
        sqlcmd.Parameters.Add(SQLParamnli)

        Dim SQLParamidcontrato As New SqlParameter("@idcontrato", SqlDbType.Int)
        SQLParamidcontrato.Value = idcontrato
        sqlcmd.Parameters.Add(SQLParamidcontrato)

        Dim SQLParamconceptofactura As New SqlParameter("@conceptofactura", SqlDbType.NVarChar)
        SQLParamconceptofactura.Value = conceptofactura
        sqlcmd.Parameters.Add(SQLParamconceptofactura)

        Dim SQLParamObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        SQLParamObservaciones.Value = observaciones
        sqlcmd.Parameters.Add(SQLParamObservaciones)

        Dim SQLParamidestado As New SqlParameter("@idestado", SqlDbType.Int)
        SQLParamidestado.Value = idestado
        sqlcmd.Parameters.Add(SQLParamidestado)

        Dim SQLParamidcomercial As New SqlParameter("@idcomercial", SqlDbType.Int)
        SQLParamidcomercial.Value = idcomercial
        sqlcmd.Parameters.Add(SQLParamidcomercial)

        Dim SQLParamnserie As New SqlParameter("@nserie", SqlDbType.NVarChar)
        SQLParamnserie.Value = nserie
        sqlcmd.Parameters.Add(SQLParamnserie)

        Dim SQLParamidprivado As New SqlParameter("@idprivado", SqlDbType.NVarChar)
        SQLParamidprivado.Value = idprivado
        sqlcmd.Parameters.Add(SQLParamidprivado)

        Dim SQLParamidtipocontador As New SqlParameter("@idtipocontador", SqlDbType.Int)
        SQLParamidtipocontador.Value = idtipocontador
        sqlcmd.Parameters.Add(SQLParamidtipocontador)

        Dim SQLParamidtipolectura As New SqlParameter("@idtipolectura", SqlDbType.Int)
        SQLParamidtipolectura.Value = idtipolectura
        sqlcmd.Parameters.Add(SQLParamidtipolectura)

        ' The previous and current reading dates must be inside the DateTime range; a default Date
        ' makes the execute step throw.
        Dim SQLParamfecanterior As New SqlParameter("@fecanterior", SqlDbType.DateTime)
        SQLParamfecanterior.Value = fecanterior
        sqlcmd.Parameters.Add(SQLParamfecanterior)

        Dim SQLParamlecanterior As New SqlParameter("@lecanterior", SqlDbType.Int)
        SQLParamlecanterior.Value = lecanterior
        sqlcmd.Parameters.Add(SQLParamlecanterior)

        Dim SQLParamfecactual As New SqlParameter("@fecactual", SqlDbType.DateTime)
        SQLParamfecactual.Value = fecactual
        sqlcmd.Parameters.Add(SQLParamfecactual)

        Dim SQLParamlecactual As New SqlParameter("@lecactual", SqlDbType.Int)
        SQLParamlecactual.Value = lecactual
        sqlcmd.Parameters.Add(SQLParamlecactual)

        Dim SQLParamCopia As New SqlParameter("@copia", SqlDbType.Int)
        SQLParamCopia.Value = copia
        sqlcmd.Parameters.Add(SQLParamCopia)

        Dim SQLParamCopiaminima As New SqlParameter("@copiaminima", SqlDbType.Int)
        SQLParamCopiaminima.Value = copiaminima
        sqlcmd.Parameters.Add(SQLParamCopiaminima)

        ' bonificacion and dto are sent as Float, keeping full Double precision, while precio just
        ' below is cut to money's four decimal places.
        Dim SQLParamBonificacion As New SqlParameter("@bonificacion", SqlDbType.Float)
        SQLParamBonificacion.Value = bonificacion
        sqlcmd.Parameters.Add(SQLParamBonificacion)

        Dim SQLParamPrecio As New SqlParameter("@precio", SqlDbType.Money)
        SQLParamPrecio.Value = precio
        sqlcmd.Parameters.Add(SQLParamPrecio)

        Dim SQLParamDto As New SqlParameter("@dto", SqlDbType.Float)
        SQLParamDto.Value = dto
        sqlcmd.Parameters.Add(SQLParamDto)

        Dim SQLParamimporteminimofac As New SqlParameter("@importeminimofac", SqlDbType.Money)
        SQLParamimporteminimofac.Value = importeminimofac
        sqlcmd.Parameters.Add(SQLParamimporteminimofac)

        Dim SQLParamidmantenimiento As New SqlParameter("@idmantenimiento", SqlDbType.Int)
        SQLParamidmantenimiento.Value = idmantenimiento
        sqlcmd.Parameters.Add(SQLParamidmantenimiento)

        Dim SQLParamfecultfac As New SqlParameter("@fecultfac", SqlDbType.DateTime)
        SQLParamfecultfac.Value = fecultfac
        sqlcmd.Parameters.Add(SQLParamfecultfac)

        Dim SQLParamidcliente As New SqlParameter("@idcliente", SqlDbType.Int)
        SQLParamidcliente.Value = idcliente
        sqlcmd.Parameters.Add(SQLParamidcliente)

        ' Sent as money, like in ActualizaFotocopiadora, so the same four-decimal limit applies.
        Dim SQLParamKitCopias As New SqlParameter("@kitcopias", SqlDbType.Money)
        SQLParamKitCopias.Value = kitcopias
        sqlcmd.Parameters.Add(SQLParamKitCopias)

        Dim SQLParamCopiasContratadas As New SqlParameter("@copiascontratadas", SqlDbType.Int)
        SQLParamCopiasContratadas.Value = copiascontratadas
        sqlcmd.Parameters.Add(SQLParamCopiasContratadas)

        Dim SQLParamVisitas As New SqlParameter("@visitas", SqlDbType.Int)
        SQLParamVisitas.Value = visitas
        sqlcmd.Parameters.Add(SQLParamVisitas)

        Dim SQLParamIdFPago As New SqlParameter("@idfpago", SqlDbType.Int)
        SQLParamIdFPago.Value = idfpago
        sqlcmd.Parameters.Add(SQLParamIdFPago)

        Dim SQLParamCosteCopia As New SqlParameter("@costecopia", SqlDbType.Money)
        SQLParamCosteCopia.Value = costecopia
        sqlcmd.Parameters.Add(SQLParamCosteCopia)

        'Creamos el parametro @RETURN_VALUE
        ' Asumimos que devuelve un entero (32 bits)
        Dim SQLParamReturnValue As SqlParameter
        SQLParamReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLParamReturnValue.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(SQLParamReturnValue)

        Dim SPReturnValue As Integer
        'Ejecutamos el precedimiento
        Try
            ' The rows-affected count is ignored here as well, and any SQL error leaves the
            ' function after the connection is closed by the Finally block below.
            sqlcmd.ExecuteNonQuery()

            ' Here the code is kept as an Integer, so the full Int range returned by the procedure
            ' reaches the caller.
            'Recoge el valor devuelto por el Stored Procedure
            SPReturnValue = sqlcmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            'Cerramos la conexion
            SqlConexion.Close()
        End Try

        ' Returns the full Int code set by the procedure's RETURN, which is 0 if the procedure
        ' ends without one.
        Return SPReturnValue
    End Function

#End Region
End Class
End Namespace
