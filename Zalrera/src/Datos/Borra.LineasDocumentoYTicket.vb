' Deletes lines and records in a SQL Server database by calling one stored procedure per kind of
' record: document, warehouse-entry, deposit, shipment, ticket and SAT lines, plus accounting
' entries, accounts and the ticket and SAT headers. Every method follows the same path: it opens a
' fresh connection from the passed connection string and builds a stored-procedure command with
' typed input parameters and a return-value parameter. It then executes the command, closes the
' connection in a Finally block and reads the procedure's integer return status as its result. The
' methods share no state, because each call owns its connection from start to end.
Imports System.Data.SqlClient
Imports System.Data
Imports System

Namespace Datos
Partial Public Class Borra

#Region "LINEAS DE DOCUMENTO"

    ''' <summary>
    ''' Passes cargo and Nli to dbo.gestion_BorraLineaCargo and returns the procedure's status. The
    ''' result is 0 when the return value comes back as DBNull. Otherwise the status goes through
    ''' CShort, so it must fit in -32768..32767 or an OverflowException is raised after the
    ''' procedure has already run.
    ''' </summary>
    Function BorraLineaCargo(ByVal CadenaConexion As String, ByVal cargo As Integer, ByVal Nli As Integer) As Integer

        ' A new connection is created on each call and is never shared with other methods, so the
        ' state check below always finds it Closed and opens it.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' The error text is shown to the user and the exception is then rethrown unchanged, so
            ' callers still receive the SqlException and no command is built or run.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command is built only after Open succeeds, so a failed Open never reaches it.
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaCargo"
        cmd.CommandType = CommandType.StoredProcedure

        Dim cargop As New SqlParameter("@cargo", SqlDbType.Int)
        cargop.Value = cargo
        cmd.Parameters.Add(cargop)

        ' The Integer line number is sent as a Decimal parameter; every Integer converts exactly,
        ' so 3 reaches the procedure as 3.
        Dim nlip As New SqlParameter("@nli", SqlDbType.Decimal)
        nlip.Value = Nli
        cmd.Parameters.Add(nlip)

        ' ADO.NET fills a parameter with ReturnValue direction with the procedure's RETURN status
        ' once execution finishes.
        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            ' The affected-row count from ExecuteNonQuery is discarded; only the return status
            ' becomes the result.
            cmd.ExecuteNonQuery()
        Finally
            ' Closing in Finally releases the connection even when the procedure raises an error.
            ' The return parameter keeps its value after Close, which is why it can be read
            ' afterwards.
            cn.Close()
        End Try

        ' The 0 default covers a DBNull return value. For example, a status of 2 becomes CShort(2)
        ' = 2 and is widened back to Integer on return.
        BorraLineaCargo = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaCargo = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    Function BorraLineaEntradaAlmacen(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaEntradaAlmacen"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        ' This Char parameter has no explicit Size, so ADO.NET takes the size from the string
        ' passed; for example, "A" is sent as a one-character value.
        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        ' Numero is an Integer sent as Decimal, like the line number below.
        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim nlip As New SqlParameter("@Nli", SqlDbType.Decimal)
        nlip.Value = Linea
        cmd.Parameters.Add(nlip)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' As in the other guarded methods, 0 stands for a DBNull status, and any other value
        ' passes through CShort.
        BorraLineaEntradaAlmacen = 0

        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaEntradaAlmacen = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    ''' <summary>
    ''' Sends an accounting entry line to dbo.conta_BorraApunte, keyed by exercise, date and line
    ''' number rather than by a document. It is the only method here that converts the status with
    ''' CInt, so any Int32 return value is accepted without the Int16 limit the others apply.
    ''' </summary>
    Function BorraLineaApunte(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Fecha As Date, ByVal Linea As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.conta_BorraApunte"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        ' The full Date, including any time part, is sent as DateTime, so the procedure receives
        ' exactly the value passed.
        Dim fechap As New SqlParameter("@fecha", SqlDbType.DateTime)
        fechap.Value = Fecha
        cmd.Parameters.Add(fechap)

        Dim nlip As New SqlParameter("@Nli", SqlDbType.Decimal)
        nlip.Value = Linea
        cmd.Parameters.Add(nlip)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' DBNull still yields 0. Otherwise a status of 40000, for example, is returned intact
        ' here, whereas CShort in the other methods would overflow on it.
        BorraLineaApunte = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaApunte = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    Function BorraLineaDepositoCliente(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaDepositoCliente"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim nlip As New SqlParameter("@Nli", SqlDbType.Decimal)
        nlip.Value = Linea
        cmd.Parameters.Add(nlip)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraLineaDepositoCliente = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaDepositoCliente = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    ''' <summary>
    ''' Passes a model id and a line number to dbo.gestion_BorraLineaEscandalloModelo. This two-key
    ''' form mirrors BorraLineaCargo, with the line number again sent as Decimal.
    ''' </summary>
    Function BorraLineaEscandalloModelo(ByVal CadenaConexion As String, ByVal Modelo As Integer, ByVal Nli As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaEscandalloModelo"
        cmd.CommandType = CommandType.StoredProcedure

        Dim modelop As New SqlParameter("@modelo", SqlDbType.Int)
        modelop.Value = Modelo
        cmd.Parameters.Add(modelop)

        Dim nlip As New SqlParameter("@nli", SqlDbType.Decimal)
        nlip.Value = Nli
        cmd.Parameters.Add(nlip)

        Dim RETURNp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURNp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURNp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraLineaEscandalloModelo = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaEscandalloModelo = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Calls dbo.conta_BorraCuenta with exercise, account code and tipo. It sits outside the
    ''' document-line region but follows the same open, execute, close and read-status sequence.
    ''' </summary>
    Function BorraCuenta(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal cuenta As String, ByVal tipo As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.conta_BorraCuenta"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        ' The account code goes as Char sized from the passed string, so its exact length and any
        ' trailing spaces are sent as given.
        Dim idCuentap As New SqlParameter("@idcuenta", SqlDbType.Char)
        idCuentap.Value = cuenta
        cmd.Parameters.Add(idCuentap)

        Dim tipop As New SqlParameter("@tipo", SqlDbType.Int)
        tipop.Value = tipo
        cmd.Parameters.Add(tipop)

        Dim RETURNp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURNp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURNp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraCuenta = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraCuenta = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    Function BorraLineaEnvio(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal nli As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaEnvio"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@ejercicio", SqlDbType.Int)
        ejerciciop.Value = ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@centro", SqlDbType.Int)
        centrop.Value = centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@serie", SqlDbType.Char)
        seriep.Value = serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@numero", SqlDbType.Decimal)
        numerop.Value = numero
        cmd.Parameters.Add(numerop)

        ' Unlike the other line methods, the line number here is an Int parameter, not a Decimal.
        Dim nlip As New SqlParameter("@nli", SqlDbType.Int)
        nlip.Value = nli
        cmd.Parameters.Add(nlip)

        Dim RETURNp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURNp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURNp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraLineaEnvio = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaEnvio = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

#Region "LINEAS DE TICKET"

    ''' <summary>
    ''' Sends one ticket line key (exercise, centre, series, number, line) to
    ''' dbo.gestion_BorraLineaTicket. Compare BorraLineasTicket, which sends the same key without a
    ''' line number to a different procedure.
    ''' </summary>
    Function BorraLineaTicket(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaTicket"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        ' Centre goes under @Idcentro, as in the other gestion line procedures apart from
        ' BorraLineaEnvio.
        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim nlip As New SqlParameter("@Nli", SqlDbType.Decimal)
        nlip.Value = Linea
        cmd.Parameters.Add(nlip)

        Dim RETURNp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURNp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURNp)

        ' If the procedure raises an error, ExecuteNonQuery throws a SqlException and the Finally
        ' closes the connection. The exception then leaves the method, so the 0 default below is
        ' never reached.
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraLineaTicket = 0
        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaTicket = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Sends the SAT document key, without a line number, to dbo.gestion_BorraSATC. There is no
    ''' DBNull guard and no 0 default: the return value goes straight to CShort. The result is
    ''' therefore the procedure's status limited to the Int16 range, and a DBNull value would raise
    ''' an InvalidCastException.
    ''' </summary>
    Function SATC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraSATC"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        SATC = CShort(cmd.Parameters("@RETURN_VALUE").Value)
    End Function

    ''' <summary>
    ''' Line-level counterpart of SATC: the same four key values plus the line number go to
    ''' dbo.gestion_BorraLineaSAT, and here a DBNull status is mapped to 0.
    ''' </summary>
    Function BorraLineaSAT(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineaSAT"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim nlip As New SqlParameter("@Nli", SqlDbType.Decimal)
        nlip.Value = Linea
        cmd.Parameters.Add(nlip)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        BorraLineaSAT = 0

        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineaSAT = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function
    ''' <summary>
    ''' Sends the ticket key, without a line number, to dbo.gestion_BorraTicketC. Like SATC, it
    ''' converts the return value with CShort directly, without a DBNull check.
    ''' </summary>
    Function TicketC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraTicketC"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        TicketC = CShort(cmd.Parameters("@RETURN_VALUE").Value)
    End Function

    ''' <summary>
    ''' Sends the ticket key (exercise, centre, series, number) without a line number to
    ''' dbo.gestion_BorraLineasTicket. This is a separate call from the single-line BorraLineaTicket
    ''' and from TicketC. Each call opens and closes its own connection and nothing here wraps them
    ''' in a transaction, so callers that use several of them decide the order themselves.
    ''' </summary>
    Function BorraLineasTicket(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_BorraLineasTicket"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Idcentro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' The result is 0 on DBNull, otherwise the Int16-converted status, the same as the
        ' single-line version.
        BorraLineasTicket = 0

        If Not IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) Then
            BorraLineasTicket = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        End If
    End Function

    Function BorraApunteDocumento(ByVal Cadena As String, ByVal Tipo As Integer, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal IdCC As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.conta_BorraApunteDocumento"
        cmd.CommandType = CommandType.StoredProcedure

        Dim tipop As New SqlParameter("@tipo", SqlDbType.Int)
        tipop.Value = Tipo
        cmd.Parameters.Add(tipop)

        Dim ejerciciop As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ejerciciop.Value = Ejercicio
        cmd.Parameters.Add(ejerciciop)

        Dim centrop As New SqlParameter("@Centro", SqlDbType.Int)
        centrop.Value = Centro
        cmd.Parameters.Add(centrop)

        Dim seriep As New SqlParameter("@Serie", SqlDbType.Char)
        seriep.Value = Serie
        cmd.Parameters.Add(seriep)

        Dim numerop As New SqlParameter("@Numero", SqlDbType.Decimal)
        numerop.Value = Numero
        cmd.Parameters.Add(numerop)

        ' IdCC is sent under the name @CC, which is the name that has to line up with the
        ' procedure's argument.
        Dim CCp As New SqlParameter("@CC", SqlDbType.Int)
        CCp.Value = IdCC
        cmd.Parameters.Add(CCp)

        Dim returnp As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnp.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnp)

        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' As in SATC and TicketC, there is no DBNull check. A status of -1, for instance, comes
        ' back as -1, while values outside the Int16 range raise an OverflowException.
        BorraApunteDocumento = CShort(cmd.Parameters("@RETURN_VALUE").Value)
    End Function

End Class
End Namespace
