' Adds to the user control its database lookups, a stock-traceability insert, loyalty-point
' campaign evaluation, a per-day movement log file and serial-port handling. The two lookup
' functions each open their own connection from My.Settings.ConexionGestion, call a stored
' procedure and read back an output parameter, closing the connection in a Finally block.
' GrabaMovimientosPuntos refills DSCampana.campana, walks the rows of CampanaRadGridView, filters
' each row by weekday, hour window, month and brand mark, computes points and passes them to
' GrabaMovimiento. OpenCom2 and CloseCom2 reconfigure the shared SerialPort field. Its
' DataReceived handler forwards trimmed text to ReceivedText.
Imports System.Data.SqlClient

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Public Function LeePesoArticulo(ByVal CodigoArticulo As String) As Boolean

        Dim db2 As New SqlConnection(My.Settings.ConexionGestion)

        Try
            ' An open failure is rethrown unchanged to the caller, and no command is built in that
            ' case.
            If db2.State <> ConnectionState.Open Then db2.Open()
        Catch ex As SqlException
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = db2
        cmd.CommandText = "dbo.gestion_LeePesoArticulo"
        cmd.CommandType = CommandType.StoredProcedure


        '' pasar los parámetros necesarios al procedimiento almacenado
        Dim ParamCodigoArticulo As New SqlParameter("@codigoarticulo", SqlDbType.NVarChar)
        ParamCodigoArticulo.Value = CodigoArticulo
        cmd.Parameters.Add(ParamCodigoArticulo)

        Dim ParamRetunPeso As New SqlParameter("@peso", SqlDbType.Bit)
        ' InputOutput lets the procedure write its answer back into this parameter. No input value
        ' is assigned before execution.
        ParamRetunPeso.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(ParamRetunPeso)

        Dim ParamRetunValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ParamRetunValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParamRetunValue)

        Dim Peso As Boolean = False
        Try
            cmd.ExecuteNonQuery()

            ' A NULL output keeps the default False. Otherwise the returned bit is converted to
            ' Boolean on assignment.
            If Not IsDBNull(cmd.Parameters("@peso").Value) Then
                Peso = cmd.Parameters("@peso").Value
            End If
        Finally
            ' Finally closes the connection even when ExecuteNonQuery throws, and the exception
            ' still reaches the caller.
            db2.Close()
        End Try

        Return Peso

    End Function

    Public Function LeePrecioArticuloCliente(ByVal Cliente As Integer, ByVal Articulo As String) As Double

        Dim db2 As New SqlConnection(My.Settings.ConexionGestion)

        Try
            If db2.State <> ConnectionState.Open Then db2.Open()
        Catch ex As SqlException
            ' The message box appears on whatever thread called this method, and the Throw that
            ' follows means callers must still handle the SqlException.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = db2
        cmd.CommandText = "dbo.gestion_LeePrecioArticuloCliente"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ParamCliente As New SqlParameter("@idcliente", SqlDbType.Int)
        ParamCliente.Value = Cliente
        cmd.Parameters.Add(ParamCliente)


        '' pasar los parámetros necesarios al procedimiento almacenado
        Dim ParamCodigoArticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        ParamCodigoArticulo.Value = Articulo
        cmd.Parameters.Add(ParamCodigoArticulo)


        Dim ParamRetunPrecio As New SqlParameter("@precio", SqlDbType.Money)
        ParamRetunPrecio.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(ParamRetunPrecio)

        Dim Precio As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@precio").Value) Then
                ' The Money value arrives as a Decimal and is narrowed to Double on assignment, so
                ' very large or very precise amounts can lose digits.
                Precio = cmd.Parameters("@precio").Value
            End If
        Finally
            db2.Close()
        End Try

        Return Precio

    End Function


    ''' <summary>
    ''' Inserts exactly one trazabilidad row per call to record a stock change for a ticket. Using
    ''' disposes the connection even when the insert throws, and the exception then propagates to
    ''' the caller.
    ''' </summary>
    Private Sub ControlMovimientoStock(ByVal tipo As Integer, ByVal numtike As Integer, ByVal almacen As Integer, ByVal codarticulo As String, ByVal antes As Integer, ByVal despues As Integer, ByVal cantidad As Integer)

        Using db2 As New SqlClient.SqlConnection(My.Settings.ConexionGestion)

            ' Values land in columns by position: @numtike goes to idprocli, @codarticulo to
            ' nserie, @antes to cantidad, @cantidad to bultos and @despues to kilos. fecha
            ' receives the current date, and the description columns stay empty.
            Dim Sql As String = "INSERT INTO trazabilidad (tipodocumento,desdocumento,idcentro,descentro,idalmacen,desalmacen,documento,idprocli,procli,fecha,embalaje,nserie,lote,cantidad,precio,dto,bultos,kilos) " + _
                   "VALUES (@tipo,'',0,'',@almacen,'','',@numtike,'',@fecha,'',@codarticulo,'',@antes,0,0,@cantidad,@despues)"

            Dim cmd As New SqlClient.SqlCommand(Sql, db2)
            cmd.Parameters.Add("@numtike", SqlDbType.Int).Value = numtike
            cmd.Parameters.Add("@tipo", SqlDbType.Int).Value = tipo
            cmd.Parameters.Add("@almacen", SqlDbType.Int).Value = almacen
            cmd.Parameters.Add("@antes", SqlDbType.Int).Value = antes
            cmd.Parameters.Add("@despues", SqlDbType.Int).Value = despues
            cmd.Parameters.Add("@cantidad", SqlDbType.Int).Value = cantidad
            cmd.Parameters.Add("@codarticulo", SqlDbType.NVarChar).Value = codarticulo
            ' The timestamp comes from the local machine clock at the moment of the insert, not
            ' from the database server.
            cmd.Parameters.Add("@fecha", SqlDbType.DateTime).Value = System.DateTime.Now

            If db2.State <> ConnectionState.Open Then db2.Open()
            cmd.ExecuteNonQuery()

            db2.Close()

        End Using

    End Sub


    ''' <summary>
    ''' Looks up a discount voucher from the digits of an EAN-style code. Characters 3 and 4 become
    ''' a two-digit year added to 2000, characters 5 and 6 become the month, and the last five
    ''' characters become the number. The store is fixed at "9999". It returns True when the fill
    ''' reports at least one row. With no As clause, the Boolean is returned as Object.
    ''' </summary>
    Private Function LeeExisteValeDescuento(ByVal EAN As String)

        Dim HayVale As Boolean = False
        Dim iAnyo As Integer = 0
        Dim iMes As Integer = 0
        Dim iTienda As String = "9999"
        Dim iNumero As Integer = 0
        Dim iFilasAfectadas As Integer

        ' Non-numeric characters at these positions make the conversions throw an
        ' InvalidCastException, which is not caught here. A code shorter than six characters
        ' yields short substrings that fail the same way.
        iAnyo = 2000 + CInt(Mid(EAN, 3, 2))
        iMes = Mid(EAN, 5, 2)
        iNumero = Strings.Right(EAN, 5)

        ' Filling DSTickets1.tickets here also changes the data held by that dataset for the rest
        ' of the control. Only the returned row count is used for the answer.
        iFilasAfectadas = TicketsTableAdapter.Fill(Me.DSTickets1.tickets, iAnyo, iMes, iTienda, iNumero)

        If iFilasAfectadas > 0 Then
            HayVale = True
        End If

        Return HayVale

    End Function

    ''' <summary>
    ''' Scans LineasTicketRadGridView row by row and returns True at the first row whose column 17
    ''' converts to Marca. An empty grid returns False. A cell that CInt cannot convert throws to
    ''' the caller.
    ''' </summary>
    Private Function ExisteMarcaTicket(ByVal Marca As Integer) As Boolean

        Dim i As Integer = 0
        For i = 0 To LineasTicketRadGridView.Rows.Count - 1
            If Marca = CInt(LineasTicketRadGridView.Rows(i).Cells(17).Value) Then
                Return True
            End If
        Next
        Return False

    End Function


    Public Function CalculaPuntos() As Integer

    End Function

    ''' <summary>
    ''' Records loyalty movements for the current ticket. It does nothing when TotalTicket is zero
    ''' or IDTarjeta is blank. When campaigns exist, each row can filter itself out with Continue
    ''' For, compute Puntos, and record one movement through GrabaMovimiento. When the fill returns
    ''' no campaigns, a single zero-point "Compra" movement is recorded. A negative total passes the
    ''' first check.
    ''' </summary>
    Public Sub GrabaMovimientosPuntos()

        Dim CompraTotal As Double
        Dim Puntos As Integer = 0
        Dim SinPromocionMarcado As Boolean
        Dim BancoPuntos As Boolean
        Dim Activa As Boolean
        Dim Absoluto As Double
        Dim Porcentaje As Integer
        Dim Marca As Integer

        Dim filasAfectadas As Integer = 0
        Dim Opcion As String = "Compra"


        CompraTotal = TotalTicket
        If CompraTotal = 0 Then Return


        If IDTarjeta.Trim.Length <= 0 Then Exit Sub


        ' The True argument is passed to the adapter's query. The row count decides between the
        ' campaign loop and the plain-purchase Else branch.
        filasAfectadas = CampanaTableAdapter.Fill(Me.DSCampana.campana, True)

        If filasAfectadas > 0 Then

            Dim Rows As Integer
            ' Each pass runs three stages in order: campaign-type filters, then point calculation
            ' by the mode in column 1, then recording. Any Continue For in the first two stages
            ' means no movement is written for that row.
            For Rows = 0 To CampanaRadGridView.RowCount - 1

                Dim TipoCampana As Integer = CInt(CampanaRadGridView.Rows(Rows).Cells(3).Value)

                Select Case TipoCampana
                    Case 1      '   Puntos Generales
                    Case 2      '   Puntos por la cantidad de tarjeta
                    Case 3      '   Descuento por la cantidad de compra
                        Dim PrecioTotal As Double = 0
                        Select Case CInt(CampanaRadGridView.Rows(Rows).Cells(1).Value)
                            Case 1                                  '       Rango de Cantidad
                                PrecioTotal = CampanaRadGridView.Rows(Rows).Cells(8).Value
                            Case 2                                  '       Tantas Unidades                     
                                Dim Asignado, Cobrado As Double

                                Asignado = CInt(CampanaRadGridView.Rows(Rows).Cells(9).Value)
                                Cobrado = CampanaRadGridView.Rows(Rows).Cells(10).Value

                                If CompraTotal > Asignado Then
                                    Try
                                        PrecioTotal = Int(Int(CompraTotal) / Asignado) * Cobrado
                                    Catch ex As Exception
                                    End Try
                                End If

                        End Select
                        ' Type 3 rows always record a zero-point movement with TipoCampana 3 and
                        ' then skip the point and recording stages entirely.
                        GrabaMovimiento(0, 0, TipoCampana, Numero, "Campaña General Descuento", Empleado)
                        Continue For


                    Case 41                                                         ' Promoción Diaria
                        Activa = CampanaRadGridView.Rows(Rows).Cells(16).Value
                        SinPromocionMarcado = CampanaRadGridView.Rows(Rows).Cells(17).Value
                        ' When column 17 is set, the daily promotion is skipped on Sundays only.
                        If SinPromocionMarcado Then
                            If System.DateTime.Now.DayOfWeek = DayOfWeek.Sunday Then Continue For
                        End If

                        BancoPuntos = CampanaRadGridView.Rows(Rows).Cells(15).Value

                        Try     '       Es posible que no esté establecido el Intervalo horario
                            ' The hour window comes from columns 20 and 21 with colons removed and
                            ' short values right-padded with zeros, so "10" and "10:00" both
                            ' become "1000". The window applies only when the start is not 0000.
                            Dim sDesde As String = CStr(CampanaRadGridView.Rows(Rows).Cells(20).Value).Replace(":", "")
                            If sDesde.Trim.Length = 2 Then sDesde = sDesde & "00"
                            If sDesde.Trim.Length = 3 Then sDesde = sDesde & "0"
                            If Int(Microsoft.VisualBasic.Left(sDesde, 2)) > 0 Or Int(Microsoft.VisualBasic.Right(sDesde, 2)) > 0 Then
                                Dim sHasta As String = CStr(CampanaRadGridView.Rows(Rows).Cells(21).Value).Replace(":", "")
                                If sHasta.Trim.Length = 2 Then sHasta = sHasta & "00"
                                If sHasta.Trim.Length = 3 Then sHasta = sHasta & "0"

                                Dim HoraActual As String
                                HoraActual = System.DateTime.Now.ToString("HHmm")
                                If HoraActual.Trim.Length = 2 Then HoraActual = HoraActual & "00"
                                If HoraActual.Trim.Length = 3 Then HoraActual = HoraActual & "0"               ' parche de la leche esto del Len

                                ' Both ends are inclusive. For example, a start of "08:30" gives
                                ' 830 and an end of "14:00" gives 1400, so a current time of 1415
                                ' skips the row. A missing or malformed hour throws, the empty
                                ' Catch swallows it, and the row then proceeds with no time
                                ' restriction.
                                If Int(HoraActual) < Int(sDesde) Or Int(HoraActual) > Int(sHasta) Then Continue For
                            End If
                        Catch ex As Exception
                        End Try

                        Marca = 0

                        ' Column 44 holds an optional mark. When it is positive, the row applies
                        ' only if some ticket line carries the same mark in its column 17 (see
                        ' ExisteMarcaTicket). A non-numeric or zero value means there is no
                        ' restriction.
                        If IsNumeric(CampanaRadGridView.Rows(Rows).Cells(44).Value) Then
                            Marca = CInt(CampanaRadGridView.Rows(Rows).Cells(44).Value)
                        End If

                        If Marca > 0 Then
                            If ExisteMarcaTicket(Marca) = False Then
                                Continue For
                            End If
                        End If


                    Case 42                                                         ' Promoción Semanal

                        ' Columns 22 to 28 are per-weekday flags, from Monday through Sunday. A
                        ' false flag for today skips the row.
                        Select Case System.DateTime.Now.DayOfWeek

                            Case DayOfWeek.Monday
                                If CampanaRadGridView.Rows(Rows).Cells(22).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Tuesday
                                If CampanaRadGridView.Rows(Rows).Cells(23).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Wednesday
                                If CampanaRadGridView.Rows(Rows).Cells(24).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Thursday
                                If CampanaRadGridView.Rows(Rows).Cells(25).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Friday
                                If CampanaRadGridView.Rows(Rows).Cells(26).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Saturday
                                If CampanaRadGridView.Rows(Rows).Cells(27).Value Then
                                Else
                                    Continue For
                                End If
                            Case DayOfWeek.Sunday
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(28).Value) Then Continue For
                        End Select


                    Case 43                                                         '   Promoción Mensual

                        ' Columns 29 to 40 are per-month flags, from January through December. A
                        ' false flag for the current month skips the row.
                        Select Case System.DateTime.Now.Month
                            Case 1
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(29).Value) Then Continue For
                            Case 2
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(30).Value) Then Continue For
                            Case 3
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(31).Value) Then Continue For
                            Case 4
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(32).Value) Then Continue For
                            Case 5
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(33).Value) Then Continue For
                            Case 6
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(34).Value) Then Continue For
                            Case 7
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(35).Value) Then Continue For
                            Case 8
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(36).Value) Then Continue For
                            Case 9
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(37).Value) Then Continue For
                            Case 10
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(38).Value) Then Continue For
                            Case 11
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(39).Value) Then Continue For
                            Case 12
                                If Not CBool(CampanaRadGridView.Rows(Rows).Cells(40).Value) Then Continue For
                        End Select

                End Select

                Puntos = 0
                ' Column 1 selects the point mode. Mode 1 takes a fixed value from column 5. Mode
                ' 2 scales with the purchase total. Any other value leaves Puntos at 0, which
                ' still reaches the recording stage.
                Select Case CInt(CampanaRadGridView.Rows(Rows).Cells(1).Value)
                    Case 1                                                      '   Por Detalle de Artículo
                        Select Case TipoCampana
                            Case 1, 2, 41, 42, 43                               '   Código de Artículo, Grupo de Artículos, Campaña Dia, Campaña Semana, Campaña Mes

                                Select Case TipoCampana

                                    Case 1          '   Código de Artículo
                                        ' When column 4 is set, a type 1 campaign is granted only
                                        ' once per card. Any existing tarjetamovimientos row for
                                        ' this IDTarjeta and campaign type makes the nonzero count
                                        ' true, and the row is skipped. Only otherwise are the
                                        ' column 5 points awarded.
                                        If CampanaRadGridView.Rows(Rows).Cells(4).Value Then
                                            ' Estudiesmo si ya tiene la promoción. si se puede repetir o no
                                            Dim TodasLasFilasMov As Integer = TarjetamovimientosTableAdapter.Fill(Me.DSMovimientosTarjeta.tarjetamovimientos, IDTarjeta, TipoCampana)

                                            If TodasLasFilasMov Then Continue For

                                            Puntos = CampanaRadGridView.Rows(Rows).Cells(5).Value

                                        End If

                                    Case 2          '   Grupo de Artículos                                    
                                        ' Type 2 under mode 1 awards the column 5 points whenever
                                        ' column 4 is set, with no history check. Types 41 to 43
                                        ' under mode 1 fall through with 0 points.
                                        If CampanaRadGridView.Rows(Rows).Cells(4).Value Then
                                            Puntos = CampanaRadGridView.Rows(Rows).Cells(5).Value
                                        Else

                                        End If

                                End Select

                        End Select

                    Case 2                                                      '   Por Importe

                        ' Points are earned per full block of Absoluto currency units. For
                        ' example, a total of 57.80 with Absoluto 10 and Porcentaje 2 gives
                        ' Int(57/10) = 5 blocks, which is 10 points. A total equal to Absoluto
                        ' gives 0. When Absoluto is 0, the division yields infinity and the
                        ' conversion to Integer overflows.
                        Absoluto = CInt(CampanaRadGridView.Rows(Rows).Cells(6).Value)
                        Porcentaje = CampanaRadGridView.Rows(Rows).Cells(7).Value

                        If CompraTotal > Absoluto Then
                            Try
                                ' "/" is floating division, so the outer Int drops the partial
                                ' block. A failed calculation leaves Puntos at 0.
                                Puntos = Int(Int(CompraTotal) / Absoluto) * Porcentaje
                            Catch ex As Exception
                            End Try
                        Else
                            Puntos = 0
                        End If

                End Select

                Select Case TipoCampana
                    Case 1, 2, 41, 42, 43

                        Select Case TipoCampana
                            Case 1
                                ' The label and the campaign type passed on depend on whether any
                                ' points were earned. Zero points are recorded as a plain "Compra"
                                ' with type 0.
                                Opcion = IIf(Puntos = 0, "Compra", "Campaña de Bienvenida")     ' Bienvenido
                            Case 2
                                Opcion = IIf(Puntos = 0, "Compra", "Campaña General Puntos")    ' Puntos en General
                            Case 41
                                Opcion = IIf(Puntos = 0, "Compra", "Campaña Diaria")           ' Campaña Movimiento de Articulos
                            Case 42
                                Opcion = IIf(Puntos = 0, "Compra", "Campaña Semanal")           ' Campaña Movimiento de Articulos
                            Case 43
                                Opcion = IIf(Puntos = 0, "Compra", "Campaña Mensual")           ' Campaña Movimiento de Articulos
                        End Select

                        ' A movement is written only when LeeMovimientoTicketCero for today's date
                        ' and ticket Numero returns 0. This check is repeated for every campaign
                        ' row that reaches this point.
                        If LeeMovimientoTicketCero(System.DateTime.Now.Date, Numero) = 0 Then
                            GrabaMovimiento(Puntos, 0, IIf(Puntos = 0, 0, TipoCampana), Numero, Opcion, Empleado)
                        End If

                End Select
            Next
        Else                                                        ' Solamente si no hay ninguna campaña Define Compra
            ' Runs only when the campaign fill returned no rows, and records a single zero-point
            ' purchase.
            GrabaMovimiento(0, 0, 0, Numero, "Compra", Empleado)
        End If

    End Sub

    Public Sub Cupones(ByVal CodigoArticulo As String)

    End Sub


    ''' <summary>
    ''' Appends one semicolon-separated line per stock movement to a per-machine, per-day file in
    ''' the LOGS folder. Logging runs only when a file named log.dll exists in the current working
    ''' directory. Tipo 0, 1 and 2 get a text label. Any other value leaves the last field empty.
    ''' </summary>
    Private Sub EscribeLog(ByVal NumeroTicket As Integer, ByVal StockAntes As Double, ByVal Cantidad As Double, ByVal StockDespues As Double, ByVal CodArticulo As String, ByVal Tipo As Integer)

        Dim FileName As String
        Dim Log As String
        Dim ArchivoMovimientos As IO.FileStream
        Dim ArchivoRuta As IO.FileStream
        Dim Escribir2 As IO.StreamWriter
        Dim Escribir As IO.StreamWriter
        Dim TextoAEscribir As String
        Dim SeparadorCampos As String = ";"


        ' Existe el fichero
        If Not IO.File.Exists("log.dll") Then Exit Sub


        ' The folder check uses the application domain's base directory, while the file paths
        ' below use Application.StartupPath.
        If Not System.IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\LOGS") Then System.IO.Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "\LOGS")

        Log = My.Computer.Name.Trim() & "_"

        ' The file name is the machine name, an underscore, a two-digit day, a two-digit month and
        ' ".log". For example, a machine named TPV1 on day 5 of month 3 writes TPV1_0503.log. The
        ' year is not part of the name, so the same file is appended to whenever that day and
        ' month recur.
        FileName = Log & IIf(Now.Date.Day < 10, "0", "") & Now.Date.Day.ToString.Trim & IIf(Now.Date.Month < 10, "0", "") & Now.Date.Month.ToString.Trim & ".log"

        ' Crear el fichero

        TextoAEscribir = ""


        If Tipo = 0 Then TextoAEscribir = "Nuevo Ticket"
        If Tipo = 1 Then TextoAEscribir = "Cancela Venta Ticket"
        If Tipo = 2 Then TextoAEscribir = "Borra Linea Ticket"


        ' Opening with OpenOrCreate and closing immediately creates an empty file if none exists.
        ' Nothing is written through this first stream.
        ArchivoMovimientos = New IO.FileStream(System.Windows.Forms.Application.StartupPath & "\LOGS\" & FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
        Escribir2 = New IO.StreamWriter(ArchivoMovimientos)
        Escribir2.Close()
        ArchivoMovimientos.Close()

        ArchivoRuta = New IO.FileStream(System.Windows.Forms.Application.StartupPath & "\LOGS\" & FileName, IO.FileMode.Append, IO.FileAccess.Write)
        Escribir = New IO.StreamWriter(ArchivoRuta)

        ' Fields are: timestamp, ticket number, stock before, quantity, stock after, article code
        ' and label. Numbers use the current culture's format, so the decimal separator follows
        ' the machine settings.
        Escribir.Write(Date.Now.ToString.Trim & SeparadorCampos & _
                      NumeroTicket.ToString.Trim & SeparadorCampos & _
                      StockAntes.ToString.Trim & SeparadorCampos & _
                      Cantidad.ToString.Trim & SeparadorCampos & _
                      StockDespues.ToString.Trim & SeparadorCampos & _
                      CodArticulo.Trim & SeparadorCampos & TextoAEscribir & vbNewLine)
        Escribir.Close()

        ArchivoRuta.Close()

    End Sub

    ''' <summary>
    ''' Closes the shared SerialPort if it is open, applies the given settings with DTR enabled,
    ''' opens the port and writes "$" to it. It returns True on success. Any exception from the
    ''' property setters, Open or Write is caught, and False is returned through the ayerror label.
    ''' </summary>
    Public Function OpenCom2(ByVal Puerto As String, ByVal BaudRate As Integer, ByVal Parity As IO.Ports.Parity, ByVal DataBits As Integer, ByVal StopBits As IO.Ports.StopBits) As Boolean

        Dim bOk As Boolean
        bOk = True

        Try

            With SerialPort
                If .IsOpen Then .Close()
                .PortName = Puerto
                .BaudRate = BaudRate
                .Parity = Parity
                .DataBits = DataBits
                .StopBits = StopBits
                .DtrEnable = True
                .Open()
                .Write("$")
            End With

            Return True

        Catch ex As Exception
            bOk = False
            GoTo ayerror
        End Try

        Exit Function
ayerror:
        Return bOk

    End Function

    ''' <summary>
    ''' Applies the port name and line settings with DTR enabled and then closes the port, so it
    ''' always ends with SerialPort closed. It returns True on success and False through ayerror if
    ''' any setter or Close throws.
    ''' </summary>
    Public Function CloseCom2(ByVal Puerto As String, ByVal BaudRate As Integer, ByVal Parity As IO.Ports.Parity, ByVal DataBits As Integer, ByVal StopBits As IO.Ports.StopBits) As Boolean

        Dim bOk As Boolean
        bOk = True

        Try

            With SerialPort
                If .IsOpen Then .Close()
                .PortName = Puerto
                .BaudRate = BaudRate
                .Parity = IO.Ports.Parity.None
                .DataBits = DataBits
                .StopBits = StopBits
                .DtrEnable = True
                .Close()
            End With


            Return True

        Catch ex As Exception
            bOk = False
            GoTo ayerror
        End Try

        Exit Function
ayerror:
        Return bOk

    End Function

    ''' <summary>
    ''' DataReceived is raised on a thread other than the UI thread, so ReceivedText runs off the UI
    ''' thread. ReadExisting returns whatever text is buffered at that moment, so one reading can
    ''' arrive split across several calls. Chunks that are empty after trimming are dropped. Any
    ''' exception is swallowed, and the port stays as it was.
    ''' </summary>
    Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        Try
            'Define data received        
            Dim RxString As String = String.Empty
            'Get data and convert to string
            RxString = SerialPort.ReadExisting.Trim()
            'If string has data then run this delegate
            If RxString <> String.Empty Then
                ReceivedText(RxString)
            End If
        Catch ex As Exception
            'General error handling
        End Try
    End Sub

End Class
