' Sends one update to SQL Server through the stored procedure dbo.gestion_ActualizaTitulos and
' returns that procedure's integer return value to the caller. The single function opens its own
' connection from the supplied connection string, builds one typed parameter per argument plus a
' return-value parameter, executes once, and then disposes the command and closes the connection
' in a Finally block, so nothing is kept between calls. Errors raised while opening the connection
' as SqlException are shown to the user in a message box and then rethrown. Errors raised while
' executing reach the caller with no message box.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Every argument after CadenaConexion becomes one procedure parameter with the same name,
    ''' except codigo, which is sent as idcodigo. None of the arguments is optional, so callers must
    ''' supply all of them even when the procedure may ignore some. The Integer result is whatever
    ''' the procedure passes to RETURN. It is only produced when execution succeeds; any failure
    ''' surfaces as an exception instead of a special return code.
    ''' </summary>
    Public Function ActualizaTitulos(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal fecsolicitud As DateTime, ByVal tiposolicitud As Integer, ByVal tipoduplicado As Integer, ByVal tipodoc As Integer, ByVal idpropietario As Integer, ByVal idexplotador As Integer, ByVal idapoderado As Integer, ByVal idbuque As Integer, ByVal observaciones As String, _
     ByVal titulo As Integer, ByVal tarjeta As Integer, ByVal certificado As Integer, ByVal libreta As Integer, _
     ByVal opcion1 As Boolean, ByVal opcion2 As Boolean, ByVal opcion3 As Boolean, ByVal opcion4 As Boolean, ByVal opcion5 As Boolean, ByVal opcion6 As Boolean, ByVal opcion7 As Boolean, ByVal opcion8 As Boolean, ByVal opcion9 As Boolean, ByVal opcion10 As Boolean, ByVal opcion11 As Boolean, ByVal opcion12 As Boolean, ByVal opcion13 As Boolean, ByVal opcion14 As Boolean, ByVal opcion15 As Boolean, ByVal opcion16 As Boolean, ByVal opcion17 As Boolean, ByVal opcion18 As Boolean, ByVal opcion19 As Boolean, ByVal opcion20 As Boolean, ByVal opcion21 As Boolean, ByVal opcion22 As Boolean, ByVal opcion23 As Boolean, ByVal opcion24 As Boolean, ByVal opcion25 As Boolean, ByVal opcion26 As Boolean, ByVal opcion27 As Boolean, ByVal opcion28 As Boolean, ByVal opcion29 As Boolean, ByVal opcion30 As Boolean, ByVal opcion31 As Boolean, ByVal opcion32 As Boolean, ByVal opcion33 As Boolean, ByVal opcion34 As Boolean, ByVal opcion35 As Boolean, ByVal opcion36 As Boolean, ByVal opcion37 As Boolean, ByVal opcion38 As Boolean, ByVal opcion39 As Boolean, ByVal opcion40 As Boolean, ByVal autoriza As String, ByVal dniautoriza As String, ByVal ubicada As String, ByVal distrito As String, ByVal zona As String, ByVal tiempo As String, ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, _
     ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As DateTime, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) As Integer


        ' The connection is built outside the Try, so a malformed connection string throws from
        ' the SqlConnection constructor as an ArgumentException and skips the message box below.
        Dim AdoConn As New SqlConnection(CadenaConexion)

        Try
            ' A freshly constructed connection is always closed, so this test always passes and
            ' Open runs once per call.
            If AdoConn.State <> System.Data.ConnectionState.Open Then
                AdoConn.Open()

            End If


        Catch Excepcion As SqlException

            ' The user sees the server's message, and then the bare Throw rethrows the same
            ' exception with its stack trace intact. The caller must still handle it, and no
            ' command is built. Only SqlException is caught here; other exceptions from Open, such
            ' as InvalidOperationException, pass through with no message.
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try

        Dim AdoComm As New SqlCommand
        ' retValue starts at zero, but the Return below is reached only after ExecuteNonQuery
        ' succeeds, so callers never receive this default as a result.
        Dim retValue As Integer


        With AdoComm
            .Connection = AdoConn
            ' With CommandType.StoredProcedure, CommandText is taken as the procedure name, and
            ' parameters are matched to the procedure by name rather than by position. The order
            ' of the Add calls is therefore free, but every name must exist on the procedure.
            .CommandText = "dbo.gestion_ActualizaTitulos"

            .CommandType = CommandType.StoredProcedure
            Dim pidCodigo As New SqlParameter("idcodigo", SqlDbType.Int)
            pidCodigo.Value = codigo
            .Parameters.Add(pidCodigo)

            ' SqlDbType.DateTime only covers the SQL Server datetime range. A DateTime below it,
            ' such as DateTime.MinValue, fails when the command executes, not when the value is
            ' assigned here.
            Dim pfecsolicitud As New SqlParameter("@fecsolicitud", SqlDbType.DateTime)
            pfecsolicitud.Value = fecsolicitud
            .Parameters.Add(pfecsolicitud)
            Dim ptiposolicitud As New SqlParameter("@tiposolicitud", SqlDbType.Int)
            ptiposolicitud.Value = tiposolicitud
            .Parameters.Add(ptiposolicitud)
            Dim ptipoduplicado As New SqlParameter("@tipoduplicado", SqlDbType.Int)
            ptipoduplicado.Value = tipoduplicado
            .Parameters.Add(ptipoduplicado)

            Dim ptipodoc As New SqlParameter("@tipodoc", SqlDbType.Int)
            ptipodoc.Value = tipodoc
            .Parameters.Add(ptipodoc)

            Dim pidpropietario As New SqlParameter("@idpropietario", SqlDbType.Int)
            pidpropietario.Value = idpropietario
            .Parameters.Add(pidpropietario)

            Dim pidexplotador As New SqlParameter("@idexplotador", SqlDbType.Int)
            pidexplotador.Value = idexplotador
            .Parameters.Add(pidexplotador)

            Dim pidapoderado As New SqlParameter("@idapoderado", SqlDbType.Int)
            pidapoderado.Value = idapoderado
            .Parameters.Add(pidapoderado)
            Dim pidbuque As New SqlParameter("@idbuque", SqlDbType.Int)
            pidbuque.Value = idbuque
            .Parameters.Add(pidbuque)

            ' NVarChar parameters here set no Size, so SqlClient sizes each one from the length of
            ' the string it holds at execution time. Long text is sent whole rather than cut to a
            ' declared width.
            Dim pobservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
            pobservaciones.Value = observaciones
            .Parameters.Add(pobservaciones)

            ' These four Int parameters are copied straight from the matching Integer arguments,
            ' with no range or zero check on the client side.
            Dim ptitulo As New SqlParameter("@titulo", SqlDbType.Int)
            ptitulo.Value = titulo
            .Parameters.Add(ptitulo)
            Dim ptarjeta As New SqlParameter("@tarjeta", SqlDbType.Int)
            ptarjeta.Value = tarjeta
            .Parameters.Add(ptarjeta)
            Dim pcertificado As New SqlParameter("@certificado", SqlDbType.Int)
            pcertificado.Value = certificado
            .Parameters.Add(pcertificado)
            Dim plibreta As New SqlParameter("@libreta", SqlDbType.Int)
            plibreta.Value = libreta
            .Parameters.Add(plibreta)

            ' Each of the forty Boolean options goes out as a Bit, with True sent as 1 and False
            ' as 0. Every opcion argument from 1 to 40 gets its own parameter, so the procedure
            ' receives the full set on every call.
            Dim popcion1 As New SqlParameter("@opcion1", SqlDbType.Bit)
            popcion1.Value = opcion1
            .Parameters.Add(popcion1)

            Dim popcion2 As New SqlParameter("@opcion2", SqlDbType.Bit)
            popcion2.Value = opcion2
            .Parameters.Add(popcion2)

            Dim popcion3 As New SqlParameter("@opcion3", SqlDbType.Bit)
            popcion3.Value = opcion3
            .Parameters.Add(popcion3)


            Dim popcion4 As New SqlParameter("@opcion4", SqlDbType.Bit)
            popcion4.Value = opcion4
            .Parameters.Add(popcion4)

            Dim popcion5 As New SqlParameter("@opcion5", SqlDbType.Bit)
            popcion5.Value = opcion5
            .Parameters.Add(popcion5)

            Dim popcion6 As New SqlParameter("@opcion6", SqlDbType.Bit)
            popcion6.Value = opcion6
            .Parameters.Add(popcion6)

            Dim popcion7 As New SqlParameter("@opcion7", SqlDbType.Bit)
            popcion7.Value = opcion7
            .Parameters.Add(popcion7)

            Dim popcion8 As New SqlParameter("@opcion8", SqlDbType.Bit)
            popcion8.Value = opcion8
            .Parameters.Add(popcion8)

            Dim popcion9 As New SqlParameter("@opcion9", SqlDbType.Bit)
            popcion9.Value = opcion9
            .Parameters.Add(popcion9)
            Dim popcion10 As New SqlParameter("@opcion10", SqlDbType.Bit)
            popcion10.Value = opcion10
            .Parameters.Add(popcion10)
            Dim popcion11 As New SqlParameter("@opcion11", SqlDbType.Bit)
            popcion11.Value = opcion11
            .Parameters.Add(popcion11)

            Dim popcion12 As New SqlParameter("@opcion12", SqlDbType.Bit)
            popcion12.Value = opcion12
            .Parameters.Add(popcion12)

            Dim popcion13 As New SqlParameter("@opcion13", SqlDbType.Bit)
            popcion13.Value = opcion13
            .Parameters.Add(popcion13)

            Dim popcion14 As New SqlParameter("@opcion14", SqlDbType.Bit)
            popcion14.Value = opcion14
            .Parameters.Add(popcion14)

            Dim popcion15 As New SqlParameter("@opcion15", SqlDbType.Bit)
            popcion15.Value = opcion15
            .Parameters.Add(popcion15)

            Dim popcion16 As New SqlParameter("@opcion16", SqlDbType.Bit)
            popcion16.Value = opcion16
            .Parameters.Add(popcion16)

            Dim popcion17 As New SqlParameter("@opcion17", SqlDbType.Bit)
            popcion17.Value = opcion17
            .Parameters.Add(popcion17)

            Dim popcion18 As New SqlParameter("@opcion18", SqlDbType.Bit)
            popcion18.Value = opcion18
            .Parameters.Add(popcion18)

            Dim popcion19 As New SqlParameter("@opcion19", SqlDbType.Bit)
            popcion19.Value = opcion19
            .Parameters.Add(popcion19)
            Dim popcion20 As New SqlParameter("@opcion20", SqlDbType.Bit)
            popcion20.Value = opcion20
            .Parameters.Add(popcion20)

            Dim popcion21 As New SqlParameter("@opcion21", SqlDbType.Bit)
            popcion21.Value = opcion21
            .Parameters.Add(popcion21)
            Dim popcion22 As New SqlParameter("@opcion22", SqlDbType.Bit)
            popcion22.Value = opcion22
            .Parameters.Add(popcion22)
            Dim popcion23 As New SqlParameter("@opcion23", SqlDbType.Bit)
            popcion23.Value = opcion23
            .Parameters.Add(popcion23)
            Dim popcion24 As New SqlParameter("@opcion24", SqlDbType.Bit)
            popcion24.Value = opcion24
            .Parameters.Add(popcion24)
            Dim popcion25 As New SqlParameter("@opcion25", SqlDbType.Bit)
            popcion25.Value = opcion25
            .Parameters.Add(popcion25)


            Dim popcion26 As New SqlParameter("@opcion26", SqlDbType.Bit)
            popcion26.Value = opcion26
            .Parameters.Add(popcion26)

            Dim popcion27 As New SqlParameter("@opcion27", SqlDbType.Bit)
            popcion27.Value = opcion27
            .Parameters.Add(popcion27)

            Dim popcion28 As New SqlParameter("@opcion28", SqlDbType.Bit)
            popcion28.Value = opcion28
            .Parameters.Add(popcion28)

            Dim popcion29 As New SqlParameter("@opcion29", SqlDbType.Bit)
            popcion29.Value = opcion29
            .Parameters.Add(popcion29)

            Dim popcion30 As New SqlParameter("@opcion30", SqlDbType.Bit)
            popcion30.Value = opcion30
            .Parameters.Add(popcion30)

            Dim popcion31 As New SqlParameter("@opcion31", SqlDbType.Bit)
            popcion31.Value = opcion31
            .Parameters.Add(popcion31)
            Dim popcion32 As New SqlParameter("@opcion32", SqlDbType.Bit)
            popcion32.Value = opcion32
            .Parameters.Add(popcion32)
            Dim popcion33 As New SqlParameter("@opcion33", SqlDbType.Bit)
            popcion33.Value = opcion33
            .Parameters.Add(popcion33)

            Dim popcion34 As New SqlParameter("@opcion34", SqlDbType.Bit)
            popcion34.Value = opcion34
            .Parameters.Add(popcion34)

            Dim popcion35 As New SqlParameter("@opcion35", SqlDbType.Bit)
            popcion35.Value = opcion35
            .Parameters.Add(popcion35)

            Dim popcion36 As New SqlParameter("@opcion36", SqlDbType.Bit)
            popcion36.Value = opcion36
            .Parameters.Add(popcion36)

            Dim popcion37 As New SqlParameter("@opcion37", SqlDbType.Bit)
            popcion37.Value = opcion37
            .Parameters.Add(popcion37)

            Dim popcion38 As New SqlParameter("@opcion38", SqlDbType.Bit)
            popcion38.Value = opcion38
            .Parameters.Add(popcion38)
            Dim popcion39 As New SqlParameter("@opcion39", SqlDbType.Bit)
            popcion39.Value = opcion39
            .Parameters.Add(popcion39)
            Dim popcion40 As New SqlParameter("@opcion40", SqlDbType.Bit)
            popcion40.Value = opcion40
            .Parameters.Add(popcion40)
            ' The text fields from here to nombre4 follow the same NVarChar pattern, each sized
            ' from its own value.
            Dim pautoriza As New SqlParameter("@autoriza", SqlDbType.NVarChar)
            pautoriza.Value = autoriza
            .Parameters.Add(pautoriza)
            Dim pdniautoriza As New SqlParameter("@dniautoriza", SqlDbType.NVarChar)
            pdniautoriza.Value = dniautoriza
            .Parameters.Add(pdniautoriza)

            Dim pubicada As New SqlParameter("@ubicada", SqlDbType.NVarChar)
            pubicada.Value = ubicada
            .Parameters.Add(pubicada)

            Dim pdistrito As New SqlParameter("@distrito", SqlDbType.NVarChar)
            pdistrito.Value = distrito
            .Parameters.Add(pdistrito)

            Dim pzona As New SqlParameter("@zona", SqlDbType.NVarChar)
            pzona.Value = zona
            .Parameters.Add(pzona)

            Dim ptiempo As New SqlParameter("@tiempo", SqlDbType.NVarChar)
            ptiempo.Value = tiempo
            .Parameters.Add(ptiempo)

            Dim pnombre1 As New SqlParameter("@nombre1", SqlDbType.NVarChar)
            pnombre1.Value = nombre1
            .Parameters.Add(pnombre1)

            Dim pnombre2 As New SqlParameter("@nombre2", SqlDbType.NVarChar)
            pnombre2.Value = nombre2
            .Parameters.Add(pnombre2)

            Dim pnombre3 As New SqlParameter("@nombre3", SqlDbType.NVarChar)
            pnombre3.Value = nombre3
            .Parameters.Add(pnombre3)
            Dim pnombre4 As New SqlParameter("@nombre4", SqlDbType.NVarChar)
            pnombre4.Value = nombre4
            .Parameters.Add(pnombre4)
            ' idcita and idestado are sent as plain Int values, so any Integer the caller passes,
            ' including zero or a negative number, reaches the procedure unchanged.
            Dim pidcita As New SqlParameter("@idcita", SqlDbType.Int)
            pidcita.Value = idcita
            .Parameters.Add(pidcita)
            Dim pidestado As New SqlParameter("@idestado", SqlDbType.Int)
            pidestado.Value = idestado
            .Parameters.Add(pidestado)

            ' Char is a fixed-length type. With no Size set, the parameter takes the length of the
            ' string passed in, so a two-character cta is sent as two characters.
            Dim pcta As New SqlParameter("@cta", SqlDbType.Char)
            pcta.Value = cta
            .Parameters.Add(pcta)
            ' The Boolean pagado travels as a Bit, in the same way as the option flags.
            Dim ppagado As New SqlParameter("@pagado", SqlDbType.Bit)
            ppagado.Value = pagado
            .Parameters.Add(ppagado)
            Dim pfecpago As New SqlParameter("@fecpago", SqlDbType.DateTime)
            pfecpago.Value = fecpago
            .Parameters.Add(pfecpago)
            ' Money is a fixed-point type with four decimal places. The Double values entregado
            ' and importe are converted into it, so binary fractions from the Double do not carry
            ' over exactly.
            Dim pentregado As New SqlParameter("@entregado", SqlDbType.Money)
            pentregado.Value = entregado
            .Parameters.Add(pentregado)
            Dim pimporte As New SqlParameter("@importe", SqlDbType.Money)
            pimporte.Value = importe
            .Parameters.Add(pimporte)
            ' ejercicio and centro are sent as Int values copied directly from their arguments.
            Dim pejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
            pejercicio.Value = ejercicio
            .Parameters.Add(pejercicio)
            Dim pcentro As New SqlParameter("@centro", SqlDbType.Int)
            pcentro.Value = centro
            .Parameters.Add(pcentro)
            ' serie uses the same Char sizing as cta: its length on the wire follows the string
            ' passed in.
            Dim pserie As New SqlParameter("@serie", SqlDbType.Char)
            pserie.Value = serie
            .Parameters.Add(pserie)
            ' numero is an Integer but is declared as Decimal. Every Integer value fits a decimal,
            ' so 1234 arrives as 1234 with no fractional part.
            Dim pnumero As New SqlParameter("@numero", SqlDbType.Decimal)
            pnumero.Value = numero
            .Parameters.Add(pnumero)
            Dim pidfpago As New SqlParameter("@idfpago", SqlDbType.Int)
            pidfpago.Value = idfpago
            .Parameters.Add(pidfpago)
            Dim pidcaja As New SqlParameter("@idcaja", SqlDbType.Int)
            pidcaja.Value = idcaja
            .Parameters.Add(pidcaja)
            Dim pidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
            pidusuario.Value = idusuario
            .Parameters.Add(pidusuario)
            ' idarticulo is a String sent as NVarChar, unlike the Integer identifiers above.
            Dim pidarticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
            pidarticulo.Value = idarticulo
            .Parameters.Add(pidarticulo)

            ' The name @RETURN_VALUE is used again at the read below, so both places must keep the
            ' same spelling.
            Dim returnValue As New SqlParameter("@RETURN_VALUE", _
             SqlDbType.Int)
            ' ParameterDirection.ReturnValue makes this parameter receive the procedure's RETURN
            ' status instead of sending a value. It is filled in only after the call completes,
            ' which is why it is read after ExecuteNonQuery.
            returnValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(returnValue)
            Try
                ' ExecuteNonQuery runs the procedure once. Any rows or result sets it might
                ' produce are discarded; only the return status is kept.
                .ExecuteNonQuery()
                ' The value is looked up by name in the parameter collection, which gives the same
                ' object as returnValue. It is converted to Short and then widened back to Integer
                ' on return, so a procedure returning 5 yields 5.
                retValue = CType(.Parameters("@RETURN_VALUE").Value, Short)
            Finally
                ' The Finally runs on both success and failure, so the command is always disposed
                ' and the connection closed before control leaves. On failure the exception
                ' continues to the caller and the Return below is skipped.
                AdoComm.Dispose()
                AdoConn.Close()
            End Try
            ' The result is the procedure's return status as read just above.
            Return retValue
        End With
    End Function


End Class
End Namespace
