' Hands one sales-budget header's worth of values to the stored procedure
' dbo.gestion_NuevoPresupuestoVentas1 and returns that procedure's integer RETURN code. The single
' function opens its own SqlConnection from the given connection string. It then builds one typed
' SqlParameter per argument, adds a return-value parameter, runs the procedure once and closes the
' connection in a Finally block. Nothing is kept between calls: each call creates and uses its own
' connection and command. A SqlException while opening is shown in a message box and rethrown, so
' callers still have to handle it.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Namespace Datos
Partial Public Class Crea
#Region "VENTAS"

#Region "Presupuesto-Ventas"
    Function NuevoPresupuestoVentas1(ByVal CadenaConexion As String,
                                     ByVal Ejercicio As Integer, ByVal Centro As Integer,
                                     ByVal Serie As String, ByVal Numero As Integer,
                                     Optional ByVal seriepedido As String = "",
                                     Optional ByVal numeropedido As Integer = 0,
                                     Optional ByVal Seriealbaran As String = "",
                                     Optional ByVal Numeroalbaran As Integer = 0,
                                     Optional ByVal Seriefactura As String = "",
                                     Optional ByVal Numerofactura As Integer = 0,
                                     Optional ByVal idcliente As Integer = 0,
                                     Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0,
                                     Optional ByVal Idfpago As Integer = 0,
                                     Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0,
                                     Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False,
                                     Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False,
                                     Optional ByVal Naturaleza As String = "",
                                     Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "",
                                     Optional ByVal Iva As Integer = 0,
                                     Optional ByVal Bultos As Integer = 0,
                                     Optional ByVal Idagente1 As Integer = 0,
                                     Optional ByVal Comision1 As Double = 0,
                                     Optional ByVal Idagente2 As Integer = 0,
                                     Optional ByVal Comision2 As Double = 0,
                                     Optional ByVal Idmoneda As Integer = 0,
                                     Optional ByVal Kilos As Double = 0,
                                     Optional ByVal Completo As Boolean = False,
                                     Optional ByVal idzona As Integer = 0,
                                     Optional ByVal Idrepartidor As Integer = 0,
                                     Optional ByVal Aceptado As Boolean = False,
                                     Optional ByVal Portes As Double = 0,
                                     Optional ByVal Suplidos As Double = 0,
                                     Optional ByVal Pverde As Boolean = False,
                                     Optional ByVal Reqfinanciero As Double = 0,
                                     Optional ByVal Fecsalida As Date = #1/1/2000#,
                                     Optional ByVal Idtipoportes As Integer = 0,
                                     Optional ByVal Idtransporte As Integer = 0,
                                     Optional ByVal Expedicion As String = "",
                                     Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#,
                                     Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0,
                                     Optional ByVal feccontable As Date = #1/1/2000#,
                                     Optional ByVal idincidencias As Integer = 0,
                                     Optional ByVal fecservicio As Date = #1/1/2000#,
                                     Optional ByVal fecvisita As Date = #1/1/2000#,
                                     Optional ByVal liqcomision1 As Boolean = False, Optional liqcomision2 As Boolean = False,
                                     Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#,
                                     Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0,
                                     Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0,
                                     Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0,
                                     Optional ByVal bi7 As Double = 0,
                                     Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0,
                                     Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0,
                                     Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0,
                                     Optional ByVal iva7 As Double = 0,
                                     Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0,
                                     Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0,
                                     Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0,
                                     Optional ByVal irq7 As Double = 0,
                                     Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0,
                                     Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0,
                                     Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0,
                                     Optional ByVal irpf7 As Double = 0,
                                     Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#,
                                     Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#,
                                     Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0,
                                     Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0,
                                     Optional copia As Boolean = False, Optional fechacopia As Date = #1/1/2000#) As Integer
        ' A malformed connection string makes this constructor throw ArgumentException, which
        ' happens before the Try below, so no message box appears for that case. The connection
        ' belongs to this call alone and is closed by the Finally block around the execution.
        Dim objetoConexion As New SqlConnection(CadenaConexion)
        ' Stays 0 until the execution block assigns it. That block either assigns it or throws, so
        ' any value this method returns came from the procedure.
        Dim CodigoSalida As Integer
        Try
            ' A connection created on the line above always starts closed, so this test leads to
            ' Open every time here. The check only matters if the connection is obtained some
            ' other way.
            If (objetoConexion.State <> ConnectionState.Open) Then
                objetoConexion.Open()
            End If
        Catch errorAlConectar As System.Data.SqlClient.SqlException
            ' Only SqlException is caught here. After the message box the exception is passed on
            ' to the caller. No code is returned in that case.
            MessageBox.Show(errorAlConectar.Message)
            ' Throw with no argument rethrows the same SqlException with its original stack trace,
            ' so the caller sees the real connection error.
            Throw
        End Try


        ' crear objeto comando
        Dim objetoComando As New SqlCommand()
        ' establecer conexion
        objetoComando.Connection = objetoConexion
        ' definir procedimiento almacenado
        objetoComando.CommandText = "dbo.gestion_NuevoPresupuestoVentas1"
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by its name, so every
        ' string given to SqlParameter below must be a parameter the procedure declares. SQL
        ' Server rejects a call that names an undeclared parameter. The VB variable names play no
        ' part in the call.
        objetoComando.CommandType = CommandType.StoredProcedure
        ' None of the parameters below sets Size, Precision or Scale. SqlClient derives them from
        ' each assigned value when the command runs, so the procedure's own declarations decide
        ' the final types and lengths.
        Dim Parámetro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Parámetro1.Value = Ejercicio
        objetoComando.Parameters.Add(Parámetro1)
        ' Centro reaches the procedure only under the name @Idcentro.
        Dim Parámetro3 As New SqlParameter("@Idcentro", SqlDbType.Int)
        Parámetro3.Value = Centro
        objetoComando.Parameters.Add(Parámetro3)
        ' Char parameters with no Size take their length from the string itself: a Serie of two
        ' characters is sent as two characters. Any padding or cutting to the procedure's declared
        ' length happens on the server.
        Dim Parámetro24 As New SqlParameter("@Serie", SqlDbType.Char)
        Parámetro24.Value = Serie
        objetoComando.Parameters.Add(Parámetro24)
        ' Numero is an Integer but goes as Decimal, which can hold any Integer value, so the
        ' conversion loses nothing. The pedido, albaran, factura, cliente, Bultos and idproveedor
        ' numbers below follow the same Integer-to-Decimal pattern.
        Dim Parámetro26 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Parámetro26.Value = Numero
        objetoComando.Parameters.Add(Parámetro26)
        ' The pedido, albaran and factura series and numbers default to an empty string and 0.
        ' They are still sent with those values rather than left out of the call.
        Dim Paramseriepedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
        Paramseriepedido.Value = seriepedido
        objetoComando.Parameters.Add(Paramseriepedido)
        Dim Paramnumeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        Paramnumeropedido.Value = numeropedido
        objetoComando.Parameters.Add(Paramnumeropedido)
        Dim Paramseriealbaran As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        Paramseriealbaran.Value = Seriealbaran
        objetoComando.Parameters.Add(Paramseriealbaran)
        Dim Numeroalbaran1 As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        Numeroalbaran1.Value = Numeroalbaran
        objetoComando.Parameters.Add(Numeroalbaran1)
        Dim paramseriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        paramseriefactura.Value = Seriefactura
        objetoComando.Parameters.Add(paramseriefactura)
        Dim numerofactura1 As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        numerofactura1.Value = Numerofactura
        objetoComando.Parameters.Add(numerofactura1)
        Dim idcliente1 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        idcliente1.Value = idcliente
        objetoComando.Parameters.Add(idcliente1)
        ' Dto and Dtopp are Doubles sent as Float, which in SQL Server is the same eight-byte
        ' floating type. They arrive without rounding, and so do Comision1, Comision2, Kilos and
        ' Reqfinanciero below.
        Dim Parámetro4 As New SqlParameter("@Dto", SqlDbType.Float)
        Parámetro4.Value = Dto
        objetoComando.Parameters.Add(Parámetro4)
        Dim Parámetro5 As New SqlParameter("@Dtopp", SqlDbType.Float)
        Parámetro5.Value = Dtopp
        objetoComando.Parameters.Add(Parámetro5)
        Dim Parámetro6 As New SqlParameter("@Idfpago", SqlDbType.Int)
        Parámetro6.Value = Idfpago
        objetoComando.Parameters.Add(Parámetro6)
        ' Fecha and every other DateTime parameter use SQL datetime, whose range is narrower than
        ' VB Date. A Date outside that range fails when ExecuteNonQuery runs, not when Value is
        ' set. Datetime also keeps time only to steps of about three milliseconds.
        Dim Parámetro7 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        Parámetro7.Value = Fecha
        objetoComando.Parameters.Add(Parámetro7)
        ' Entregado is a Double sent as Money, and SQL money keeps four decimal places, so finer
        ' fractions do not survive. Portes, Suplidos and every bi, iva, req and irpf amount use
        ' this same type.
        Dim Parámetro8 As New SqlParameter("@Entregado", SqlDbType.Money)
        Parámetro8.Value = Entregado
        objetoComando.Parameters.Add(Parámetro8)
        ' NVarChar keeps Unicode text. Because no Size is set, the length comes from the string,
        ' so long Observaciones are not cut on this side.
        Dim Parámetro9 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        Parámetro9.Value = Observaciones
        objetoComando.Parameters.Add(Parámetro9)
        ' Each Boolean goes as Bit, so True arrives as 1 and False as 0. Facturado, Contabilizado,
        ' Pagado, Completo, Aceptado, Pverde, both liqcomision flags and copia all work this way.
        Dim Parámetro10 As New SqlParameter("@Facturado", SqlDbType.Bit)
        Parámetro10.Value = Facturado
        objetoComando.Parameters.Add(Parámetro10)
        Dim Parámetro11 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Parámetro11.Value = Contabilizado
        objetoComando.Parameters.Add(Parámetro11)
        Dim Parámetro12 As New SqlParameter("@Pagado", SqlDbType.Bit)
        Parámetro12.Value = pagado
        objetoComando.Parameters.Add(Parámetro12)
        Dim Parámetro13 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        Parámetro13.Value = Naturaleza
        objetoComando.Parameters.Add(Parámetro13)
        Dim Parámetro14 As New SqlParameter("@Idcuenta", SqlDbType.Char)
        Parámetro14.Value = Idcuenta
        objetoComando.Parameters.Add(Parámetro14)
        Dim Parámetro15 As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        Parámetro15.Value = Idcuentaabono
        objetoComando.Parameters.Add(Parámetro15)
        ' Iva is an Integer sent as Int. It is separate from the Money amounts iva1 to iva7
        ' further down and is not derived from them.
        Dim Parámetro16 As New SqlParameter("@Iva", SqlDbType.Int)
        Parámetro16.Value = Iva
        objetoComando.Parameters.Add(Parámetro16)
        Dim Parámetro16bis As New SqlParameter("@Bultos", SqlDbType.Decimal)
        Parámetro16bis.Value = Bultos
        objetoComando.Parameters.Add(Parámetro16bis)
        ' Each agent id travels with its own commission: Idagente1 with Comision1 and Idagente2
        ' with Comision2. This code does not check them against each other, so an agent of 0 with
        ' a nonzero commission is passed unchanged.
        Dim Parámetro17 As New SqlParameter("@Idagente1", SqlDbType.Int)
        Parámetro17.Value = Idagente1
        objetoComando.Parameters.Add(Parámetro17)
        Dim Parámetro18 As New SqlParameter("@Comision1", SqlDbType.Float)
        Parámetro18.Value = Comision1
        objetoComando.Parameters.Add(Parámetro18)
        Dim Parámetro19 As New SqlParameter("@Idagente2", SqlDbType.Int)
        Parámetro19.Value = Idagente2
        objetoComando.Parameters.Add(Parámetro19)
        Dim Parámetro20 As New SqlParameter("@Comision2", SqlDbType.Float)
        Parámetro20.Value = Comision2
        objetoComando.Parameters.Add(Parámetro20)
        Dim Parámetro20bis As New SqlParameter("@idmoneda", SqlDbType.Int)
        Parámetro20bis.Value = Idmoneda
        objetoComando.Parameters.Add(Parámetro20bis)
        Dim Parámetro21 As New SqlParameter("@Kilos", SqlDbType.Float)
        Parámetro21.Value = Kilos
        objetoComando.Parameters.Add(Parámetro21)
        Dim ParámetroCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
        ParámetroCompleto.Value = Completo
        objetoComando.Parameters.Add(ParámetroCompleto)
        Dim ParámetroIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        ParámetroIdzona.Value = idzona
        objetoComando.Parameters.Add(ParámetroIdzona)
        Dim ParámetroIdrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        ParámetroIdrepartidor.Value = Idrepartidor
        objetoComando.Parameters.Add(ParámetroIdrepartidor)
        Dim ParámetroAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        ParámetroAceptado.Value = Aceptado
        objetoComando.Parameters.Add(ParámetroAceptado)
        Dim ParametroPortes As New SqlParameter("@Portes", SqlDbType.Money)
        ParametroPortes.Value = Portes
        objetoComando.Parameters.Add(ParametroPortes)
        Dim ParametroSuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        ParametroSuplidos.Value = Suplidos
        objetoComando.Parameters.Add(ParametroSuplidos)
        Dim ParametroPverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        ParametroPverde.Value = Pverde
        objetoComando.Parameters.Add(ParametroPverde)
        Dim Parametroreqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        Parametroreqfinanciero.Value = Reqfinanciero
        objetoComando.Parameters.Add(Parametroreqfinanciero)
        Dim Parametrofecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        Parametrofecsalida.Value = Fecsalida
        objetoComando.Parameters.Add(Parametrofecsalida)
        Dim Parametroidtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        Parametroidtipoportes.Value = Idtipoportes
        objetoComando.Parameters.Add(Parametroidtipoportes)
        Dim Parametroidtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        Parametroidtransporte.Value = Idtransporte
        objetoComando.Parameters.Add(Parametroidtransporte)
        ' Expedicion and tracking go as Char, so the procedure gets fixed-width text whose length
        ' comes from each value passed in.
        Dim Parametroexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        Parametroexpedicion.Value = Expedicion
        objetoComando.Parameters.Add(Parametroexpedicion)
        Dim Parametrotracking As New SqlParameter("@tracking", SqlDbType.Char)
        Parametrotracking.Value = tracking
        objetoComando.Parameters.Add(Parametrotracking)
        Dim Parametrofecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        Parametrofecprevistasalida.Value = fecprevistasalida
        objetoComando.Parameters.Add(Parametrofecprevistasalida)
        Dim Parametroidcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        Parametroidcodigoespecia.Value = idcodigoespecia
        objetoComando.Parameters.Add(Parametroidcodigoespecia)
        Dim Parametrofecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        Parametrofecprevisto.Value = fecprevisto
        objetoComando.Parameters.Add(Parametrofecprevisto)
        Dim Parametrocaja As New SqlParameter("@caja", SqlDbType.Int)
        Parametrocaja.Value = caja
        objetoComando.Parameters.Add(Parametrocaja)
        Dim Parametrofeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        Parametrofeccontable.Value = feccontable
        objetoComando.Parameters.Add(Parametrofeccontable)
        Dim Parametroidincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        Parametroidincidencias.Value = idincidencias
        objetoComando.Parameters.Add(Parametroidincidencias)
        Dim Parametrofecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        Parametrofecservicio.Value = fecservicio
        objetoComando.Parameters.Add(Parametrofecservicio)
        Dim Parametrofecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        Parametrofecvisita.Value = fecvisita
        objetoComando.Parameters.Add(Parametrofecvisita)
        ' liqcomision2 is declared without ByVal, but Visual Basic passes it by value anyway, so
        ' it behaves exactly like liqcomision1.
        Dim Parametroliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        Parametroliqcomision1.Value = liqcomision1
        objetoComando.Parameters.Add(Parametroliqcomision1)
        Dim Parametroliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        Parametroliqcomision2.Value = liqcomision2
        objetoComando.Parameters.Add(Parametroliqcomision2)
        Dim Parametroidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        Parametroidtecnico.Value = idtecnico
        objetoComando.Parameters.Add(Parametroidtecnico)
        Dim Parametrofecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        Parametrofecreparacion.Value = fecreparacion
        objetoComando.Parameters.Add(Parametrofecreparacion)
        'Parámetros bi
        Dim Parámetrobi1 As New SqlParameter("@bi1", SqlDbType.Money)
        ' This code calculates none of the bi, iva, req and irpf amounts. Each of the twenty-eight
        ' values is passed exactly as received, and a group that is not supplied arrives as seven
        ' zeros.
        Parámetrobi1.Value = bi1
        objetoComando.Parameters.Add(Parámetrobi1)
        Dim Parámetrobi2 As New SqlParameter("@bi2", SqlDbType.Money)
        Parámetrobi2.Value = bi2
        objetoComando.Parameters.Add(Parámetrobi2)
        Dim Parámetrobi3 As New SqlParameter("@bi3", SqlDbType.Money)
        Parámetrobi3.Value = bi3
        objetoComando.Parameters.Add(Parámetrobi3)
        Dim Parámetrobi4 As New SqlParameter("@bi4", SqlDbType.Money)
        Parámetrobi4.Value = bi4
        objetoComando.Parameters.Add(Parámetrobi4)
        Dim Parámetrobi5 As New SqlParameter("@bi5", SqlDbType.Money)
        Parámetrobi5.Value = bi5
        objetoComando.Parameters.Add(Parámetrobi5)
        Dim Parámetrobi6 As New SqlParameter("@bi6", SqlDbType.Money)
        Parámetrobi6.Value = bi6
        objetoComando.Parameters.Add(Parámetrobi6)
        Dim Parámetrobi7 As New SqlParameter("@bi7", SqlDbType.Money)
        Parámetrobi7.Value = bi7
        objetoComando.Parameters.Add(Parámetrobi7)
        'Parámetros iva
        Dim Parámetroiva1 As New SqlParameter("@iva1", SqlDbType.Money)
        ' iva1 to iva7 follow the same one-to-seven numbering as bi1 to bi7. Any link between
        ' matching numbers exists only inside the procedure, not here.
        Parámetroiva1.Value = iva1
        objetoComando.Parameters.Add(Parámetroiva1)
        Dim Parámetroiva2 As New SqlParameter("@iva2", SqlDbType.Money)
        Parámetroiva2.Value = iva2
        objetoComando.Parameters.Add(Parámetroiva2)
        Dim Parámetroiva3 As New SqlParameter("@iva3", SqlDbType.Money)
        Parámetroiva3.Value = iva3
        objetoComando.Parameters.Add(Parámetroiva3)
        Dim Parámetroiva4 As New SqlParameter("@iva4", SqlDbType.Money)
        Parámetroiva4.Value = iva4
        objetoComando.Parameters.Add(Parámetroiva4)
        Dim Parámetroiva5 As New SqlParameter("@iva5", SqlDbType.Money)
        Parámetroiva5.Value = iva5
        objetoComando.Parameters.Add(Parámetroiva5)
        Dim Parámetroiva6 As New SqlParameter("@iva6", SqlDbType.Money)
        Parámetroiva6.Value = iva6
        objetoComando.Parameters.Add(Parámetroiva6)
        Dim Parámetroiva7 As New SqlParameter("@iva7", SqlDbType.Money)
        Parámetroiva7.Value = iva7
        objetoComando.Parameters.Add(Parámetroiva7)
        'parametros irq
        Dim Parámetroirq1 As New SqlParameter("@req1", SqlDbType.Money)
        ' The arguments irq1 to irq7 are sent under the names @req1 to @req7, and the procedure
        ' only knows the req names. Renaming the VB arguments changes nothing on the server, but
        ' changing these strings breaks the call.
        Parámetroirq1.Value = irq1
        objetoComando.Parameters.Add(Parámetroirq1)
        Dim Parámetroirq2 As New SqlParameter("@req2", SqlDbType.Money)
        Parámetroirq2.Value = irq2
        objetoComando.Parameters.Add(Parámetroirq2)
        Dim Parámetroirq3 As New SqlParameter("@req3", SqlDbType.Money)
        Parámetroirq3.Value = irq3
        objetoComando.Parameters.Add(Parámetroirq3)
        Dim Parámetroirq4 As New SqlParameter("@req4", SqlDbType.Money)
        Parámetroirq4.Value = irq4
        objetoComando.Parameters.Add(Parámetroirq4)
        Dim Parámetroirq5 As New SqlParameter("@req5", SqlDbType.Money)
        Parámetroirq5.Value = irq5
        objetoComando.Parameters.Add(Parámetroirq5)
        Dim Parámetroirq6 As New SqlParameter("@req6", SqlDbType.Money)
        Parámetroirq6.Value = irq6
        objetoComando.Parameters.Add(Parámetroirq6)
        Dim Parámetroirq7 As New SqlParameter("@req7", SqlDbType.Money)
        Parámetroirq7.Value = irq7
        objetoComando.Parameters.Add(Parámetroirq7)
        'parametros irpf
        Dim Parámetroirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        ' irpf1 to irpf7 complete the four groups of seven Money amounts, again passed through
        ' without any calculation here.
        Parámetroirpf1.Value = irpf1
        objetoComando.Parameters.Add(Parámetroirpf1)
        Dim Parámetroirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        Parámetroirpf2.Value = irpf2
        objetoComando.Parameters.Add(Parámetroirpf2)
        Dim Parámetroirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        Parámetroirpf3.Value = irpf3
        objetoComando.Parameters.Add(Parámetroirpf3)
        Dim Parámetroirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        Parámetroirpf4.Value = irpf4
        objetoComando.Parameters.Add(Parámetroirpf4)
        Dim Parámetroirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        Parámetroirpf5.Value = irpf5
        objetoComando.Parameters.Add(Parámetroirpf5)
        Dim Parámetroirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        Parámetroirpf6.Value = irpf6
        objetoComando.Parameters.Add(Parámetroirpf6)
        Dim Parámetroirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        Parámetroirpf7.Value = irpf7
        objetoComando.Parameters.Add(Parámetroirpf7)
        ' asunto and personacontacto default to empty strings and are sent as NVarChar, with their
        ' length taken from the text.
        Dim Parámetroasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        Parámetroasunto.Value = asunto
        objetoComando.Parameters.Add(Parámetroasunto)
        Dim Parámetropersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        Parámetropersonacontacto.Value = personacontacto
        objetoComando.Parameters.Add(Parámetropersonacontacto)
        Dim ParámetroFeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        ParámetroFeccomienzo.Value = feccomienzo
        objetoComando.Parameters.Add(ParámetroFeccomienzo)
        Dim Parámetrofecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        Parámetrofecfinalizacion.Value = fecfinalizacion
        objetoComando.Parameters.Add(Parámetrofecfinalizacion)
        ' estado is passed as a plain Int code. This method attaches no meaning to its values and
        ' sends 0 when the caller leaves it out.
        Dim Parámetroestado As New SqlParameter("@estado", SqlDbType.Int)
        Parámetroestado.Value = estado
        objetoComando.Parameters.Add(Parámetroestado)
        Dim Parámetrofectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        Parámetrofectope.Value = fectope
        objetoComando.Parameters.Add(Parámetrofectope)
        Dim Parámetroidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        Parámetroidusuario.Value = idusuario
        objetoComando.Parameters.Add(Parámetroidusuario)
        ' idproveedor is an Integer sent as Decimal, the same pattern as idcliente, so every
        ' Integer value fits.
        Dim Parámetroidproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        Parámetroidproveedor.Value = idproveedor
        objetoComando.Parameters.Add(Parámetroidproveedor)
        Dim Parámetroidserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Parámetroidserviciocontratado.Value = idserviciocontratado
        objetoComando.Parameters.Add(Parámetroidserviciocontratado)
        Dim Parámetroidportes As New SqlParameter("@idportes", SqlDbType.Int)
        Parámetroidportes.Value = idportes
        objetoComando.Parameters.Add(Parámetroidportes)
        Dim Parámetroidcde As New SqlParameter("@idcde", SqlDbType.Int)
        Parámetroidcde.Value = idcde
        objetoComando.Parameters.Add(Parámetroidcde)
        Dim Parámetroidreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        Parámetroidreembolso.Value = idreembolso
        objetoComando.Parameters.Add(Parámetroidreembolso)
        ' copia and fechacopia are sent independently. fechacopia goes to the procedure even when
        ' copia is False, holding its default Date.
        Dim Parámetrocopia As New SqlParameter("@copia", SqlDbType.Bit)
        Parámetrocopia.Value = copia
        objetoComando.Parameters.Add(Parámetrocopia)
        Dim Parámetrofechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        Parámetrofechacopia.Value = fechacopia
        objetoComando.Parameters.Add(Parámetrofechacopia)
        ' para recuperar el código de salida
        Dim codigoSalidaProcedimiento As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The RETURN value only exists after ExecuteNonQuery has run, so it is read from this
        ' parameter afterwards. It is narrowed with CShort and then stored in an Integer, so only
        ' codes from -32768 to 32767 come back. For example, a RETURN of 1 gives 1, while a RETURN
        ' of 40000 raises OverflowException; the connection is closed either way. A procedure that
        ' ends without an explicit RETURN value gives 0.
        codigoSalidaProcedimiento.Direction = ParameterDirection.ReturnValue
        ' The ReturnValue direction, not its position in the collection, is what marks this
        ' parameter. The lookup after execution uses the string @RETURN_VALUE, so that name and
        ' this declaration must stay identical.
        objetoComando.Parameters.Add(codigoSalidaProcedimiento)
        ' ejecutar procedimiento
        Try
            ' The affected-row count returned by ExecuteNonQuery is discarded; only the RETURN
            ' code matters. An error raised inside the procedure appears here as SqlException,
            ' skips the assignment and goes to the caller. The command keeps SqlCommand's default
            ' timeout because none is set.
            objetoComando.ExecuteNonQuery()
            ' obtener código
            CodigoSalida = CShort(objetoComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs even when the procedure raises an error, so the exception reaches the
            ' caller with this connection already released. With SqlClient pooling, which is on
            ' unless the connection string disables it, Close hands the connection back to the
            ' pool.
            objetoConexion.Close()
        End Try

        ' Returns whatever the procedure chose to RETURN. This method neither checks the value nor
        ' gives any particular code a meaning, so callers must interpret it.
        Return CodigoSalida

    End Function

#End Region

#End Region
End Class
End Namespace
