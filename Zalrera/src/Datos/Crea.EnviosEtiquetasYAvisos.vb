' Calls three SQL Server stored procedures, one per method, each returning the procedure's integer
' return value to the caller. Every method follows the same path: it opens its own new connection,
' builds a stored-procedure command, binds each argument as a typed named parameter, runs
' ExecuteNonQuery, and reads the return value. The methods share no state and can be called in any
' order, since each owns its connection and closes it in a Finally block. A SqlException while
' opening is shown in a message box and rethrown. Errors while executing reach the caller without
' a message box.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Sends the shipment fields and the related document's four key values to
    ''' dbo.gestion_NuevoEnvio, and returns whatever integer the procedure returns. The method gives
    ''' no meaning to that integer, so callers must interpret it against the procedure.
    ''' </summary>
    Public Function NuevoEnvioL(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal agencia As Integer, ByVal fecha As Date, ByVal nli As Integer, ByVal bultos As Double, ByVal kilos As Double, ByVal importe As Double, ByVal tipo As Integer, ByVal ejerdoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim resultado As Integer

        Dim prmEjercicio, prmRETURN_VALUE, prmejerdoc, prmcentrodoc, prmseriedoc, prmnumerodoc, prmnli As SqlParameter
        Dim prmcentro, prmserie, prmnumero, prmagencia, prmfecha As SqlParameter
        Dim prmbultos, prmkilos, prmimporte, prmtipo As SqlParameter

        'Abro la conexión y el comando que voy a ejecutar
        Try
            ' Only a SqlException gets the message box. Other failures, such as an invalid
            ' connection string, leave this block without one.
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As SqlException
            ' Throw rethrows the same exception after the user sees it, so callers must still
            ' handle it.
            MessageBox.Show(exc.Message)
            Throw
        End Try


        cm = New SqlCommand
        cm.Connection = cn


        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, not by the order
        ' they are added. Each name below must therefore match the procedure's declared parameter
        ' exactly.
        cm.CommandText = "dbo.gestion_NuevoEnvio"
        cm.CommandType = CommandType.StoredProcedure

        prmEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        prmEjercicio.Value = ejercicio
        cm.Parameters.Add(prmEjercicio)

        prmcentro = New SqlParameter("@idcentro", SqlDbType.Int)
        prmcentro.Value = centro
        cm.Parameters.Add(prmcentro)

        prmserie = New SqlParameter("@serie", SqlDbType.Char)
        prmserie.Value = serie
        cm.Parameters.Add(prmserie)

        ' The Integer argument is sent as a Decimal parameter. Every Integer fits in that type, so
        ' no value is lost.
        prmnumero = New SqlParameter("@numero", SqlDbType.Decimal)
        prmnumero.Value = numero
        cm.Parameters.Add(prmnumero)

        prmagencia = New SqlParameter("@idagenciat", SqlDbType.Int)
        prmagencia.Value = agencia
        cm.Parameters.Add(prmagencia)

        prmfecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        prmfecha.Value = fecha
        cm.Parameters.Add(prmfecha)

        ' nli is also widened from Integer to Decimal, like numero.
        prmnli = New SqlParameter("@nli", SqlDbType.Decimal)
        prmnli.Value = nli
        cm.Parameters.Add(prmnli)

        ' bultos and kilos are Doubles sent as Float, so they reach the procedure without
        ' narrowing.
        prmbultos = New SqlParameter("@bultos", SqlDbType.Float)
        prmbultos.Value = bultos
        cm.Parameters.Add(prmbultos)

        prmkilos = New SqlParameter("@kilos", SqlDbType.Float)
        prmkilos.Value = kilos
        cm.Parameters.Add(prmkilos)

        prmimporte = New SqlParameter("@importe", SqlDbType.Money)
        prmimporte.Value = importe
        cm.Parameters.Add(prmimporte)

        prmtipo = New SqlParameter("@tipo", SqlDbType.Int)
        prmtipo.Value = tipo
        cm.Parameters.Add(prmtipo)


        ' The four *doc parameters identify a second document by the same
        ' ejercicio/centro/serie/numero pattern used for the shipment itself.
        prmejerdoc = New SqlParameter("@ejerdoc", SqlDbType.Int)
        prmejerdoc.Value = ejerdoc
        cm.Parameters.Add(prmejerdoc)

        prmcentrodoc = New SqlParameter("@centrodoc", SqlDbType.Int)
        prmcentrodoc.Value = centrodoc
        cm.Parameters.Add(prmcentrodoc)

        prmseriedoc = New SqlParameter("@seriedoc", SqlDbType.Char)
        prmseriedoc.Value = seriedoc
        cm.Parameters.Add(prmseriedoc)

        prmnumerodoc = New SqlParameter("@numerodoc", SqlDbType.Decimal)
        prmnumerodoc.Value = numerodoc
        cm.Parameters.Add(prmnumerodoc)

        ' The ReturnValue direction makes SqlClient fill this parameter with the procedure's
        ' RETURN value after execution. Only this parameter is read back.
        prmRETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(prmRETURN_VALUE)

        'Ejecuto la consulta

        Try
            cm.ExecuteNonQuery()
            ' CShort narrows the return value to a 16-bit range before it is widened back to
            ' Integer. For example, a return of 25 comes back as 25, but a return of 40000 raises
            ' OverflowException. The Finally block still closes the connection in that case.
            resultado = CShort(cm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            'cerramos la conexion
            cn.Close()
        End Try


        Return resultado

    End Function


    ''' <summary>
    ''' Passes a document key plus a counter string and a label number to
    ''' dbo.gestion_NuevoContadorEtiqueta. It uses the same open, bind, execute and close sequence
    ''' as NuevoEnvioL and returns the procedure's return value.
    ''' </summary>
    Public Function NuevoContadorEtiqueta(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal tipo As Integer, ByVal contador As String, ByVal NumEtiqueta As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim resultado As Integer

        Dim prmEjercicio, prmRETURN_VALUE As SqlParameter
        Dim prmcentro, prmserie, prmnumero, prmtipo, prmcontador, prmnumetiq As SqlParameter

        'Abro la conexión y el comando que voy a ejecutar
        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        cm = New SqlCommand
        cm.Connection = cn


        cm.CommandText = "dbo.gestion_NuevoContadorEtiqueta"
        cm.CommandType = CommandType.StoredProcedure

        prmEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        prmEjercicio.Value = ejercicio
        cm.Parameters.Add(prmEjercicio)

        ' The centre parameter is named @centro here but @idcentro in NuevoEnvioL. Each name must
        ' match its own procedure, so they cannot be unified by copying.
        prmcentro = New SqlParameter("@centro", SqlDbType.Int)
        prmcentro.Value = centro
        cm.Parameters.Add(prmcentro)

        prmserie = New SqlParameter("@serie", SqlDbType.Char)
        prmserie.Value = serie
        cm.Parameters.Add(prmserie)

        prmnumero = New SqlParameter("@numero", SqlDbType.Decimal)
        prmnumero.Value = numero
        cm.Parameters.Add(prmnumero)

        prmtipo = New SqlParameter("@tipo", SqlDbType.Int)
        prmtipo.Value = tipo
        cm.Parameters.Add(prmtipo)

        ' contador is a String bound as Char, unlike the numeric key fields around it.
        prmcontador = New SqlParameter("@contador", SqlDbType.Char)
        prmcontador.Value = contador
        cm.Parameters.Add(prmcontador)

        prmnumetiq = New SqlParameter("@numetiqueta", SqlDbType.Int)
        prmnumetiq.Value = NumEtiqueta
        cm.Parameters.Add(prmnumetiq)

        prmRETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(prmRETURN_VALUE)

        'Ejecuto la consulta
        Try
            cm.ExecuteNonQuery()
            ' This uses the same 16-bit narrowing as NuevoEnvioL, so a return value outside the
            ' Short range raises OverflowException before the method returns.
            resultado = CShort(cm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            'cerramos la conexion
            cn.Close()
        End Try

        Return resultado

    End Function


    ''' <summary>
    ''' Sends a notice's key, creator and assigned user, customer or supplier reference, subject,
    ''' priority, state, application, document text and remind-until limit to dbo.ges_NuevoAviso,
    ''' and returns the procedure's return value.
    ''' </summary>
    Public Function NuevoAviso(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, _
                                                         ByVal usuariocrea As Integer, ByVal usuario As Integer, ByVal clipro As Integer, ByVal idclipro As Integer, ByVal asunto As String, _
                                                         ByVal fecha As DateTime, ByVal idprioridad As Integer, ByVal idestado As Integer, ByVal aplicacion As Integer, _
                                                         ByVal documento As String, ByVal recordarhasta As Date) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim resultado As Integer

        Dim prmEjercicio, prmRETURN_VALUE, prmcentro, prmserie, prmnumero, prmusuariocrea, prmusuario As SqlParameter
        Dim prmclipro, prmidclipro, prmasunto, prmfecha, prmidprioridad, prmidestado, prmaplicacion, prmdocumento, prmrecordarhasta As SqlParameter

        'Abro la conexión y el comando que voy a ejecutar
        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        cm = New SqlCommand
        cm.Connection = cn


        cm.CommandText = "dbo.ges_NuevoAviso"
        cm.CommandType = CommandType.StoredProcedure

        prmEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        prmEjercicio.Value = ejercicio
        cm.Parameters.Add(prmEjercicio)

        prmcentro = New SqlParameter("@centro", SqlDbType.Int)
        prmcentro.Value = centro
        cm.Parameters.Add(prmcentro)

        prmserie = New SqlParameter("@serie", SqlDbType.Char)
        prmserie.Value = serie
        cm.Parameters.Add(prmserie)

        prmnumero = New SqlParameter("@numero", SqlDbType.Decimal)
        prmnumero.Value = numero
        cm.Parameters.Add(prmnumero)

        prmusuariocrea = New SqlParameter("@usuariocrea", SqlDbType.Int)
        prmusuariocrea.Value = usuariocrea
        cm.Parameters.Add(prmusuariocrea)

        prmusuario = New SqlParameter("@usuario", SqlDbType.Int)
        prmusuario.Value = usuario
        cm.Parameters.Add(prmusuario)

        prmclipro = New SqlParameter("@clipro", SqlDbType.Int)
        prmclipro.Value = clipro
        cm.Parameters.Add(prmclipro)

        ' idclipro is an Integer sent as Decimal, the same widening used for numero.
        prmidclipro = New SqlParameter("@idclipro", SqlDbType.Decimal)
        prmidclipro.Value = idclipro
        cm.Parameters.Add(prmidclipro)

        ' If asunto is Nothing, SqlClient does not send a value for this parameter, so the
        ' procedure falls back to its declared default or fails if it has none. The same applies
        ' to documento.
        prmasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        prmasunto.Value = asunto
        cm.Parameters.Add(prmasunto)

        ' fecha keeps its time part, while recordarhasta comes in as Date. Both are bound as
        ' DateTime.
        prmfecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        prmfecha.Value = fecha
        cm.Parameters.Add(prmfecha)

        prmidprioridad = New SqlParameter("@idprioridad", SqlDbType.Int)
        prmidprioridad.Value = idprioridad
        cm.Parameters.Add(prmidprioridad)

        prmidestado = New SqlParameter("@idestado", SqlDbType.Int)
        prmidestado.Value = idestado
        cm.Parameters.Add(prmidestado)

        prmaplicacion = New SqlParameter("@aplicacion", SqlDbType.Int)
        prmaplicacion.Value = aplicacion
        cm.Parameters.Add(prmaplicacion)

        prmdocumento = New SqlParameter("@documento", SqlDbType.NVarChar)
        prmdocumento.Value = documento
        cm.Parameters.Add(prmdocumento)

        ' SqlDbType.DateTime cannot hold Date.MinValue, the value of an unset Date, so passing it
        ' makes ExecuteNonQuery fail. The Finally block still closes the connection.
        prmrecordarhasta = New SqlParameter("@recordarhasta", SqlDbType.DateTime)
        prmrecordarhasta.Value = recordarhasta
        cm.Parameters.Add(prmrecordarhasta)


        prmRETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(prmRETURN_VALUE)

        'Ejecuto la consulta
        Try
            cm.ExecuteNonQuery()
            ' The return value is narrowed to Short and widened to Integer, as in the other two
            ' methods.
            resultado = CShort(cm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            'cerramos la conexion
            cn.Close()
        End Try


        Return resultado

    End Function

End Class
End Namespace
