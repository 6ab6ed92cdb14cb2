Imports System.Data.SqlClient
Imports System.Data
Imports System.Math

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends Descripcion, pathimagen, cambio and simbolo for country codigo to
    ''' gestion_ActualizaPais and returns the procedure's code.
    ''' </summary>
    Public Function ActualizaPais(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal Descripcion As String, ByVal pathimagen As String, ByVal cambio As Double, ByVal simbolo As String) As Integer
        ' The connection belongs to this call alone and is built from the string the caller
        ' passes. The constructor parses that string, so a malformed one throws ArgumentException
        ' here, outside the Try, and no message box appears.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            ' A connection that was just created is Closed, so this test is true on every call and
            ' Open always runs. The check would only matter if the connection came from elsewhere.
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            ' If Open fails, the message is shown and the exception is passed on, so the caller gets
            ' an exception, not a return code.
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same SqlException and keeps its original stack
            ' trace. Only SqlException is caught, so any other exception from Open leaves the
            ' method without a message box.
            Throw
        End Try
        ' ExecuteNonQuery throws InvalidOperationException if the connection is not open. That is
        ' why Open has to come before the command is run, while the order of building the command
        ' and its parameters does not matter.
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        ' The procedure name goes as a remote procedure call, so the values travel as typed
        ' parameters and are never pasted into SQL text.
        objCommand.CommandText = "dbo.gestion_ActualizaPais"
        objCommand.CommandType = CommandType.StoredProcedure
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. The order of the
        ' Add calls does not matter, but each name must match a parameter of the procedure, or
        ' ExecuteNonQuery fails.
        Dim sqlParameterCodigo As SqlParameter = New SqlParameter("@codigo", SqlDbType.Int)
        sqlParameterCodigo.Value = codigo
        objCommand.Parameters.Add(sqlParameterCodigo)
        ' No Size is set, so the length sent is taken from the string passed in.
        Dim sqlParameterDescricion As SqlParameter = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ' A Nothing value is sent as the parameter's default. The call then fails unless the
        ' procedure declares a default for @Descripcion. Pass an empty string to send a blank
        ' value. The same applies to every String argument in this class.
        sqlParameterDescricion.Value = Descripcion
        objCommand.Parameters.Add(sqlParameterDescricion)
        ' pathimagen is sent as text, the same way as Descripcion. This method does not check or
        ' read any file the path may name.
        Dim sqlParameterPath As SqlParameter = New SqlParameter("@pathimagen", SqlDbType.NVarChar)
        sqlParameterPath.Value = pathimagen
        objCommand.Parameters.Add(sqlParameterPath)
        ' The money type keeps four decimal places. Digits of the Double beyond the fourth decimal
        ' do not reach the database.
        Dim sqlParametercambio As SqlParameter = New SqlParameter("@cambio", SqlDbType.Money)
        sqlParametercambio.Value = cambio
        objCommand.Parameters.Add(sqlParametercambio)
        ' simbolo has no Size, so a symbol of any length leaves the client as is. If the procedure
        ' declares a shorter length, SQL Server cuts the value to that length without raising an
        ' error.
        Dim sqlParametersimbolo As SqlParameter = New SqlParameter("@simbolo", SqlDbType.NVarChar)
        sqlParametersimbolo.Value = simbolo
        objCommand.Parameters.Add(sqlParametersimbolo)
        ' The name is used only to read the value back below. With ReturnValue direction it
        ' carries the integer from the procedure's RETURN statement, or 0 if the procedure returns
        ' none.
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        ' lId is declared before the Try so that Return can see it, and it starts at 0. It only
        ' receives a code when both ExecuteNonQuery and the read succeed. Otherwise the exception
        ' leaves the method before Return is reached.
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            ' CShort narrows the procedure's Int return code to Short, and it is widened back to
            ' Integer on return. A code outside -32768 to 32767 throws OverflowException here, after
            ' the procedure has already run.
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Because Close sits in Finally, the connection is released in every case: when the
            ' procedure succeeds, when it raises a SqlException, and when the return-code
            ' conversion throws. With pooling on, Close hands the connection back to the pool.
            objConexion.Close()
        End Try
        ' The Short is widened to Integer here. For example, a procedure that ends with RETURN 5
        ' makes this method return 5. When ExecuteNonQuery throws, nothing is returned, and the
        ' exception reaches the caller after Finally has closed the connection.
        Return lId
    End Function

    Public Function ActualizaM130(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal periodo As Integer, ByVal c1 As Double, ByVal c2 As Double, ByVal c3 As Double, ByVal c4 As Double, ByVal c5 As Double, ByVal c6 As Double, ByVal c7 As Double, ByVal c8 As Double, ByVal c9 As Double, ByVal c10 As Double, ByVal c11 As Double, ByVal c12 As Double, ByVal c13 As Double, ByVal c14 As Double, ByVal c15 As Double, ByVal c16 As Double, ByVal c17 As Double, ByVal c18 As Double, ByVal estado As Integer, ByVal anterior As String, ByVal fpago As Integer, ByVal fecha As Date, ByVal complementaria As Boolean, ByVal resultado As Integer) As Integer
        ' Same per-call pattern as ActualizaPais: the connection is opened here, the message is
        ' shown and the exception rethrown if Open fails, and the connection is closed in the
        ' Finally at the end.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.conta_ActualizaM130"
        objCommand.CommandType = CommandType.StoredProcedure
        ' Ejercicio, idcentro and periodo are sent alongside the figures. The argument list orders
        ' estado, anterior and fpago differently from the Add calls below, which is harmless
        ' because binding is by name.
        Dim sqlParameterEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlParameterEjercicio.Value = Ejercicio
        objCommand.Parameters.Add(sqlParameterEjercicio)
        ' The VB argument is named centro, but the procedure parameter is @idcentro. Only the
        ' string given to the SqlParameter constructor has to match the procedure, so renaming the
        ' argument changes nothing on the server side.
        Dim sqlParametercentro As SqlParameter = New SqlParameter("@idcentro", SqlDbType.Int)
        sqlParametercentro.Value = centro
        objCommand.Parameters.Add(sqlParametercentro)
        Dim sqlParameterperiodo As SqlParameter = New SqlParameter("@periodo", SqlDbType.Int)
        sqlParameterperiodo.Value = periodo
        objCommand.Parameters.Add(sqlParameterperiodo)
        ' Each figure is a Double that is converted to money when the command runs. All eighteen
        ' are positional Double arguments, so a call that swaps two of them still compiles, and
        ' nothing in this method tells them apart.
        Dim sqlParameterC1 As SqlParameter = New SqlParameter("@c1", SqlDbType.Money)
        sqlParameterC1.Value = c1
        objCommand.Parameters.Add(sqlParameterC1)
        Dim sqlParameterC2 As SqlParameter = New SqlParameter("@c2", SqlDbType.Money)
        sqlParameterC2.Value = c2
        objCommand.Parameters.Add(sqlParameterC2)
        Dim sqlParameterC3 As SqlParameter = New SqlParameter("@c3", SqlDbType.Money)
        sqlParameterC3.Value = c3
        objCommand.Parameters.Add(sqlParameterC3)
        Dim sqlParameterC4 As SqlParameter = New SqlParameter("@c4", SqlDbType.Money)
        sqlParameterC4.Value = c4
        objCommand.Parameters.Add(sqlParameterC4)
        Dim sqlParameterC5 As SqlParameter = New SqlParameter("@c5", SqlDbType.Money)
        sqlParameterC5.Value = c5
        objCommand.Parameters.Add(sqlParameterC5)
        Dim sqlParameterC6 As SqlParameter = New SqlParameter("@c6", SqlDbType.Money)
        sqlParameterC6.Value = c6
        objCommand.Parameters.Add(sqlParameterC6)
        Dim sqlParameterC7 As SqlParameter = New SqlParameter("@c7", SqlDbType.Money)
        sqlParameterC7.Value = c7
        objCommand.Parameters.Add(sqlParameterC7)
        Dim sqlParameterC8 As SqlParameter = New SqlParameter("@c8", SqlDbType.Money)
        sqlParameterC8.Value = c8
        objCommand.Parameters.Add(sqlParameterC8)
        Dim sqlParameterC9 As SqlParameter = New SqlParameter("@c9", SqlDbType.Money)
        sqlParameterC9.Value = c9
        objCommand.Parameters.Add(sqlParameterC9)
        ' @c10 to @c18 follow the same pattern. Adding a figure means adding a new argument, a new
        ' parameter here, and a matching parameter in the procedure. A name the procedure does not
        ' declare makes execution fail.
        Dim sqlParameterC10 As SqlParameter = New SqlParameter("@c10", SqlDbType.Money)
        sqlParameterC10.Value = c10
        objCommand.Parameters.Add(sqlParameterC10)
        Dim sqlParameterC11 As SqlParameter = New SqlParameter("@c11", SqlDbType.Money)
        sqlParameterC11.Value = c11
        objCommand.Parameters.Add(sqlParameterC11)
        Dim sqlParameterC12 As SqlParameter = New SqlParameter("@c12", SqlDbType.Money)
        sqlParameterC12.Value = c12
        objCommand.Parameters.Add(sqlParameterC12)
        Dim sqlParameterC13 As SqlParameter = New SqlParameter("@c13", SqlDbType.Money)
        sqlParameterC13.Value = c13
        objCommand.Parameters.Add(sqlParameterC13)
        Dim sqlParameterC14 As SqlParameter = New SqlParameter("@c14", SqlDbType.Money)
        sqlParameterC14.Value = c14
        objCommand.Parameters.Add(sqlParameterC14)
        Dim sqlParameterC15 As SqlParameter = New SqlParameter("@c15", SqlDbType.Money)
        sqlParameterC15.Value = c15
        objCommand.Parameters.Add(sqlParameterC15)
        Dim sqlParameterC16 As SqlParameter = New SqlParameter("@c16", SqlDbType.Money)
        sqlParameterC16.Value = c16
        objCommand.Parameters.Add(sqlParameterC16)
        Dim sqlParameterC17 As SqlParameter = New SqlParameter("@c17", SqlDbType.Money)
        sqlParameterC17.Value = c17
        objCommand.Parameters.Add(sqlParameterC17)
        Dim sqlParameterC18 As SqlParameter = New SqlParameter("@c18", SqlDbType.Money)
        sqlParameterC18.Value = c18
        objCommand.Parameters.Add(sqlParameterC18)
        ' SQL datetime cannot hold years before 1753. An unset Date such as Date.MinValue throws
        ' when the command executes. The same holds for the femision and fvto parameters of the
        ' remesa methods.
        Dim sqlParameterfechareal As SqlParameter = New SqlParameter("@fecha", SqlDbType.DateTime)
        sqlParameterfechareal.Value = fecha
        objCommand.Parameters.Add(sqlParameterfechareal)
        ' fpago and estado are sent as @idfpago and @idestado. The argument names drop the id
        ' prefix, so search for the parameter string when tracing these values into the procedure.
        Dim sqlParameterfpago As SqlParameter = New SqlParameter("@idfpago", SqlDbType.Int)
        sqlParameterfpago.Value = fpago
        objCommand.Parameters.Add(sqlParameterfpago)
        Dim sqlParameterestado As SqlParameter = New SqlParameter("@idestado", SqlDbType.Int)
        sqlParameterestado.Value = estado
        objCommand.Parameters.Add(sqlParameterestado)
        ' A Bit parameter sends True as 1 and False as 0. complementaria reaches the procedure as
        ' one of those two values.
        Dim sqlParametercomplementaria As SqlParameter = New SqlParameter("@complementaria", SqlDbType.Bit)
        sqlParametercomplementaria.Value = complementaria
        objCommand.Parameters.Add(sqlParametercomplementaria)
        ' anterior is the only fixed-length character value in this method. Since no Size is set,
        ' its length is the length of the string the caller passes.
        Dim sqlParameteranterior As SqlParameter = New SqlParameter("@anterior", SqlDbType.Char)
        sqlParameteranterior.Value = anterior
        objCommand.Parameters.Add(sqlParameteranterior)
        ' resultado is sent as input only. The code this method returns comes from @RETURN_VALUE,
        ' never from this parameter.
        Dim sqlParameterresultado As SqlParameter = New SqlParameter("@resultado", SqlDbType.Int)
        sqlParameterresultado.Value = resultado
        objCommand.Parameters.Add(sqlParameterresultado)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            ' Same narrowing to Short as in ActualizaPais. An out-of-range code throws only after
            ' conta_ActualizaM130 has run.
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        ' The Short code is widened to Integer here, exactly as in ActualizaPais.
        Return lId
    End Function

    ''' <summary>
    ''' Sends descripcion and tipo for account cuenta in ejercicio to conta_ActualizaNombreCuenta.
    ''' The account code itself is not changed here.
    ''' </summary>
    Public Function ActualizaNombreCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal ejercicio As Integer, ByVal descripcion As String, ByVal tipo As Integer) As Integer
        ' The connection handling is the same per-call pattern as ActualizaPais: a failed Open
        ' shows the message and rethrows. Callers therefore get either an exception or the
        ' procedure's code, never both.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.conta_ActualizaNombreCuenta"
        objCommand.CommandType = CommandType.StoredProcedure
        ' cuenta goes as Char with no Size, so the length sent is the string's own length.
        Dim sqlParameterCuenta As SqlParameter = New SqlParameter("@idcuenta", SqlDbType.Char)
        sqlParameterCuenta.Value = cuenta
        objCommand.Parameters.Add(sqlParameterCuenta)
        ' descripcion is NVarChar, so Unicode text arrives unchanged. @idcuenta above is Char,
        ' which SqlClient sends as non-Unicode character data, so characters outside the server
        ' code page may not survive in the account code.
        Dim sqlParameterdescripcion As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        sqlParameterdescripcion.Value = descripcion
        objCommand.Parameters.Add(sqlParameterdescripcion)
        Dim sqlParameterejecicio As SqlParameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        sqlParameterejecicio.Value = ejercicio
        objCommand.Parameters.Add(sqlParameterejecicio)
        ' tipo is sent as a plain Int with no range check here. Whatever integer the caller gives
        ' is what reaches @tipo.
        Dim sqlParametertipo As SqlParameter = New SqlParameter("@tipo", SqlDbType.Int)
        sqlParametertipo.Value = tipo
        objCommand.Parameters.Add(sqlParametertipo)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        Return lId
    End Function

    ''' <summary>
    ''' Sends line Nli of remittance Ejercicio, centro, serie, numero to gestion_ActualizaRemesaL.
    ''' The same call carries the line's payment data and the document fields tipodoc, documento,
    ''' Ejerdoc, centrodoc, seriedoc and numerodoc.
    ''' </summary>
    Public Function ActualizaRemesa2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal Nli As Integer, ByVal Cliente As Integer, ByVal FEmision As Date, ByVal fvto As Date, ByVal FP As Integer, ByVal Banco As Integer, ByVal Cobrado As Double, ByVal numerocheque As String, ByVal cta As String, ByVal gastos As Double, ByVal documento As String, ByVal tipodoc As Integer, ByVal pagado As Boolean, ByVal Ejerdoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer) As Integer
        ' Per-call connection, as in every method of this class. Each remittance line written
        ' through here costs one open and one close of a connection.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.gestion_ActualizaRemesaL"
        objCommand.CommandType = CommandType.StoredProcedure
        ' Ejercicio, idcentro, Serie and Numero carry the same key that ActualizaRemesa1 sends for
        ' the header. They use the same types there too, Int, Int, Char and Decimal, so a line and
        ' its header send matching key values.
        Dim sqlParameterEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlParameterEjercicio.Value = Ejercicio
        objCommand.Parameters.Add(sqlParameterEjercicio)
        Dim sqlParametercentro As SqlParameter = New SqlParameter("@idcentro", SqlDbType.Int)
        sqlParametercentro.Value = centro
        objCommand.Parameters.Add(sqlParametercentro)
        Dim sqlParameterserie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        sqlParameterserie.Value = serie
        objCommand.Parameters.Add(sqlParameterserie)
        ' An Integer is sent as decimal with no Precision or Scale set. The value carries scale 0,
        ' so whole numbers pass unchanged.
        Dim sqlParameterNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlParameterNumero.Value = numero
        objCommand.Parameters.Add(sqlParameterNumero)
        ' Nli follows the decimal rule given for @Numero. For example, line number 3 arrives as 3
        ' with scale 0.
        Dim sqlParameterNli As SqlParameter = New SqlParameter("@Nli", SqlDbType.Decimal)
        sqlParameterNli.Value = Nli
        objCommand.Parameters.Add(sqlParameterNli)
        ' Cliente is sent as the line's own @idcliente. ActualizaRemesa1 sends a separate
        ' @idcliente for the header, and nothing here makes the two agree.
        Dim sqlParameterCliente As SqlParameter = New SqlParameter("@idcliente", SqlDbType.Int)
        sqlParameterCliente.Value = Cliente
        objCommand.Parameters.Add(sqlParameterCliente)
        ' FEmision and fvto are sent as given, including the time part. This method does not
        ' compare them, so a due date earlier than the issue date reaches the procedure unchanged.
        Dim sqlParameterFEmision As SqlParameter = New SqlParameter("@femision", SqlDbType.DateTime)
        sqlParameterFEmision.Value = FEmision
        objCommand.Parameters.Add(sqlParameterFEmision)
        Dim sqlParameterFVto As SqlParameter = New SqlParameter("@fvto", SqlDbType.DateTime)
        sqlParameterFVto.Value = fvto
        objCommand.Parameters.Add(sqlParameterFVto)
        ' FP and Banco are sent as @idfpago and @idbanco. Both are plain Int identifiers and are
        ' not checked here.
        Dim sqlParameterFP As SqlParameter = New SqlParameter("@idfpago", SqlDbType.Int)
        sqlParameterFP.Value = FP
        objCommand.Parameters.Add(sqlParameterFP)
        Dim sqlParameterBanco As SqlParameter = New SqlParameter("@idbanco", SqlDbType.Int)
        sqlParameterBanco.Value = Banco
        objCommand.Parameters.Add(sqlParameterBanco)
        ' Cobrado and gastos go as money, so only four decimal places of each Double are kept.
        Dim sqlParameterCobrado As SqlParameter = New SqlParameter("@impcobrado", SqlDbType.Money)
        sqlParameterCobrado.Value = Cobrado
        objCommand.Parameters.Add(sqlParameterCobrado)
        ' numerocheque and cta are NVarChar, so unlike the Char @Serie they carry Unicode text.
        ' Their length follows the string passed in.
        Dim sqlParameterCheque As SqlParameter = New SqlParameter("@numerocheque", SqlDbType.NVarChar)
        sqlParameterCheque.Value = numerocheque
        objCommand.Parameters.Add(sqlParameterCheque)
        Dim sqlParametercta As SqlParameter = New SqlParameter("@cta", SqlDbType.NVarChar)
        sqlParametercta.Value = cta
        objCommand.Parameters.Add(sqlParametercta)
        Dim sqlParametergastos As SqlParameter = New SqlParameter("@gastos", SqlDbType.Money)
        sqlParametergastos.Value = gastos
        objCommand.Parameters.Add(sqlParametergastos)
        ' documento is sent as free NVarChar text, and tipodoc follows as a separate Int. The key
        ' of the related document comes next, in Ejerdoc, centrodoc, seriedoc and numerodoc.
        Dim sqlParameterdocumento As SqlParameter = New SqlParameter("@documento", SqlDbType.NVarChar)
        sqlParameterdocumento.Value = documento
        objCommand.Parameters.Add(sqlParameterdocumento)
        Dim sqlParametertipodoc As SqlParameter = New SqlParameter("@tipodoc", SqlDbType.Int)
        sqlParametertipodoc.Value = tipodoc
        objCommand.Parameters.Add(sqlParametertipodoc)
        ' pagado is the line's own flag, sent as Bit. ActualizaRemesa1 sends a separate @pagado
        ' for the header, and this method does not set or read that one.
        Dim sqlParameterpagado As SqlParameter = New SqlParameter("@pagado", SqlDbType.Bit)
        sqlParameterpagado.Value = pagado
        objCommand.Parameters.Add(sqlParameterpagado)
        ' The four document fields use the same types as the remittance key above: Int, Int, Char
        ' and Decimal. numerodoc follows the decimal rule given for @Numero.
        Dim sqlParameterEjercicioDoc As SqlParameter = New SqlParameter("@Ejerdoc", SqlDbType.Int)
        sqlParameterEjercicioDoc.Value = Ejerdoc
        objCommand.Parameters.Add(sqlParameterEjercicioDoc)
        Dim sqlParametercentroDoc As SqlParameter = New SqlParameter("@centrodoc", SqlDbType.Int)
        sqlParametercentroDoc.Value = centrodoc
        objCommand.Parameters.Add(sqlParametercentroDoc)
        Dim sqlParameterserieDoc As SqlParameter = New SqlParameter("@seriedoc", SqlDbType.Char)
        sqlParameterserieDoc.Value = seriedoc
        objCommand.Parameters.Add(sqlParameterserieDoc)
        Dim sqlParameterNumeroDoc As SqlParameter = New SqlParameter("@numerodoc", SqlDbType.Decimal)
        sqlParameterNumeroDoc.Value = numerodoc
        objCommand.Parameters.Add(sqlParameterNumeroDoc)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        ' The Short code is widened to Integer. If the procedure or the conversion fails, this
        ' line is never reached.
        Return lId
    End Function

    ''' <summary>
    ''' Sends the header of remittance Ejercicio, Centro, Serie, Numero to gestion_ActualizaRemesaC.
    ''' ActualizaRemesa2 passes the same four parameters plus Nli for each line.
    ''' </summary>
    Public Function ActualizaRemesa1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal FEmision As Date, ByVal FVto As Date, ByVal nRecibos As Integer, ByVal descripcion As String, ByVal Banco As Integer, ByVal Importe As Double, ByVal Gastos As Double, ByVal Contabilizar As Integer, ByVal pagado As Boolean, ByVal tiporemesa As Integer, ByVal observaciones As String, ByVal cliente As Integer, ByVal Agente As Integer) As Integer
        ' Per-call connection, as in ActualizaRemesa2. Writing the header and its lines therefore
        ' uses separate connections, and this class opens no transaction around them.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.gestion_ActualizaRemesaC"
        objCommand.CommandType = CommandType.StoredProcedure
        Dim sqlParameterEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlParameterEjercicio.Value = Ejercicio
        objCommand.Parameters.Add(sqlParameterEjercicio)
        ' Here centro is sent as @Idcentro with a capital I, while ActualizaRemesa2 writes
        ' @idcentro. Each string must match the parameter declared by its own procedure.
        Dim sqlParametercentro As SqlParameter = New SqlParameter("@Idcentro", SqlDbType.Int)
        sqlParametercentro.Value = Centro
        objCommand.Parameters.Add(sqlParametercentro)
        Dim sqlParameterSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        sqlParameterSerie.Value = Serie
        objCommand.Parameters.Add(sqlParameterSerie)
        Dim sqlParameterNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlParameterNumero.Value = Numero
        objCommand.Parameters.Add(sqlParameterNumero)
        ' Both dates are sent with their time part. The header dates and the line dates in
        ' ActualizaRemesa2 are passed independently, so keeping them consistent is up to the
        ' caller.
        Dim sqlParameterFEmision As SqlParameter = New SqlParameter("@femision", SqlDbType.DateTime)
        sqlParameterFEmision.Value = FEmision
        objCommand.Parameters.Add(sqlParameterFEmision)
        Dim sqlParameterFVto As SqlParameter = New SqlParameter("@fvto", SqlDbType.DateTime)
        sqlParameterFVto.Value = FVto
        objCommand.Parameters.Add(sqlParameterFVto)
        ' nRecibos and Importe are sent as given. This method does not count or sum any lines to
        ' derive them.
        Dim sqlParameternRecibos As SqlParameter = New SqlParameter("@nrecibos", SqlDbType.Int)
        sqlParameternRecibos.Value = nRecibos
        objCommand.Parameters.Add(sqlParameternRecibos)
        Dim sqlParameterdescripcion As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        sqlParameterdescripcion.Value = descripcion
        objCommand.Parameters.Add(sqlParameterdescripcion)
        Dim sqlParameterBanco As SqlParameter = New SqlParameter("@idbanco", SqlDbType.Int)
        sqlParameterBanco.Value = Banco
        objCommand.Parameters.Add(sqlParameterBanco)
        ' Importe and Gastos are money. For example, a Double of 10.123456 arrives as 10.1235.
        Dim sqlParameterImporte As SqlParameter = New SqlParameter("@importe", SqlDbType.Money)
        sqlParameterImporte.Value = Importe
        objCommand.Parameters.Add(sqlParameterImporte)
        Dim sqlParameterGastos As SqlParameter = New SqlParameter("@gastos", SqlDbType.Money)
        sqlParameterGastos.Value = Gastos
        objCommand.Parameters.Add(sqlParameterGastos)
        ' Contabilizar is an Integer sent as Int, not as Bit like pagado. Any integer reaches
        ' @contabilizar, not only 0 or 1.
        Dim sqlParameterContabilizar As SqlParameter = New SqlParameter("@contabilizar", SqlDbType.Int)
        sqlParameterContabilizar.Value = Contabilizar
        objCommand.Parameters.Add(sqlParameterContabilizar)
        Dim sqlParameterpagado As SqlParameter = New SqlParameter("@pagado", SqlDbType.Bit)
        sqlParameterpagado.Value = pagado
        objCommand.Parameters.Add(sqlParameterpagado)
        Dim sqlParametertiporemesa As SqlParameter = New SqlParameter("@tiporemesa", SqlDbType.Int)
        sqlParametertiporemesa.Value = tiporemesa
        objCommand.Parameters.Add(sqlParametertiporemesa)
        ' observaciones is NVarChar with no Size, so the length sent follows the text. A longer
        ' limit, if any, comes only from the procedure's declaration.
        Dim sqlParameterobservaciones As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        sqlParameterobservaciones.Value = observaciones
        objCommand.Parameters.Add(sqlParameterobservaciones)
        Dim sqlParametercliente As SqlParameter = New SqlParameter("@idcliente", SqlDbType.Int)
        sqlParametercliente.Value = cliente
        objCommand.Parameters.Add(sqlParametercliente)
        ' Agente is sent as @idagente, next to @idcliente. Both are plain Int identifiers passed
        ' without any check.
        Dim sqlParameteragente As SqlParameter = New SqlParameter("@idagente", SqlDbType.Int)
        sqlParameteragente.Value = Agente
        objCommand.Parameters.Add(sqlParameteragente)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        Return lId
    End Function

    ''' <summary>
    ''' Sends both the new code idcuenta and idcuentaold, together with ejercicio and Tipo, to
    ''' conta_ActualizaIdCuenta. Both codes are String, so swapping them still compiles. Keep the
    ''' new code before the old one.
    ''' </summary>
    Public Function ActualizaIdCuenta(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal Tipo As Integer, ByVal idcuenta As String, ByVal idcuentaold As String) As Integer
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.conta_ActualizaIdCuenta"
        objCommand.CommandType = CommandType.StoredProcedure
        ' ejercicio and Tipo are sent as Int, together with the two account codes. Which accounts
        ' are affected is decided by the procedure, not by this method.
        Dim sqlParameterEjercicio As SqlParameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        sqlParameterEjercicio.Value = ejercicio
        objCommand.Parameters.Add(sqlParameterEjercicio)
        Dim sqlParametertipo As SqlParameter = New SqlParameter("@tipo", SqlDbType.Int)
        sqlParametertipo.Value = Tipo
        objCommand.Parameters.Add(sqlParametertipo)
        ' idcuenta and idcuentaold are both Char with no Size. For example, a call with "X2" then
        ' "X1" sends "X2" to @idcuenta and "X1" to @idcuentaOld.
        Dim sqlParameteridcuenta As SqlParameter = New SqlParameter("@idcuenta", SqlDbType.Char)
        sqlParameteridcuenta.Value = idcuenta
        objCommand.Parameters.Add(sqlParameteridcuenta)
        Dim sqlParameterIdcuentaold As SqlParameter = New SqlParameter("@idcuentaOld", SqlDbType.Char)
        sqlParameterIdcuentaold.Value = idcuentaold
        objCommand.Parameters.Add(sqlParameterIdcuentaold)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        ' The procedure's code is returned widened to Integer. An error in the procedure arrives
        ' as an exception instead.
        Return lId
    End Function

    ''' <summary>
    ''' Sets Visible for menu option Opcion of user Usuario in application Aplicacion through
    ''' ges_ActualizaAccesoMenu, and returns the procedure's code.
    ''' </summary>
    Public Function ActualizaAccesoMenu(ByVal CadenaConexion As String, ByVal Usuario As Integer, ByVal Aplicacion As Integer, ByVal Opcion As String, ByVal Visible As Boolean) As Integer
        ' Per-call connection, as elsewhere in this class. Changing several menu options means one
        ' open and one close for each option.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim objCommand As New SqlCommand
        objCommand.Connection = objConexion
        objCommand.CommandText = "dbo.ges_ActualizaAccesoMenu"
        objCommand.CommandType = CommandType.StoredProcedure
        ' Usuario and Aplicacion are sent as @idUsuario and @idAplicacion. Together with Opcion
        ' they select the menu entry whose Visible value is sent.
        Dim sqlParameterUsuario As SqlParameter = New SqlParameter("@idUsuario", SqlDbType.Int)
        sqlParameterUsuario.Value = Usuario
        objCommand.Parameters.Add(sqlParameterUsuario)
        Dim sqlParameteraplicacion As SqlParameter = New SqlParameter("@idAplicacion", SqlDbType.Int)
        sqlParameteraplicacion.Value = Aplicacion
        objCommand.Parameters.Add(sqlParameteraplicacion)
        ' Opcion is Char with no Size, so the option text is sent with exactly the length of the
        ' string the caller passes.
        Dim sqlParameterOpcion As SqlParameter = New SqlParameter("@Opcion", SqlDbType.Char)
        sqlParameterOpcion.Value = Opcion
        objCommand.Parameters.Add(sqlParameterOpcion)
        Dim sqlParameterVisible As SqlParameter = New SqlParameter("@Visible", SqlDbType.Char)
        sqlParameterVisible.Value = Visible
        objCommand.Parameters.Add(sqlParameterVisible)
        Dim sqlParameterRETURN_VALUE As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParameterRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objCommand.Parameters.Add(sqlParameterRETURN_VALUE)
        Dim lId As Short
        Try
            objCommand.ExecuteNonQuery()
            lId = CShort(objCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            objConexion.Close()
        End Try
        ' The Short code is widened to Integer on return, as in every method of this class.
        Return lId
    End Function
End Class
End Namespace
