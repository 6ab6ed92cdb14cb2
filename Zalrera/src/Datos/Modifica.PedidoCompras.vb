Imports System.Data.SqlClient
Imports Zalrera.Funciones
Namespace Datos

Partial Public Class Modifica

#Region "Compras"
    ''' <summary>
    ''' Inserts a purchase order through the stored procedure and returns the code that procedure
    ''' gives back. Only the first five arguments are required; every optional one has a fixed
    ''' default that is always sent, so the procedure receives every parameter on every call.
    ''' </summary>
    Public Function NuevoPedidoCompras(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                                Optional ByVal Seriepedido As String = "" _
                                , Optional ByVal Numeropedido As Integer = 0 _
                                , Optional ByVal Seriealbaran As String = "" _
                                , Optional ByVal Numeroalbaran As Integer = 0 _
                                , Optional ByVal Seriefactura As String = "" _
                                , Optional ByVal Numerofactura As Integer = 0 _
                                , Optional ByVal Idproveedor As Integer = 0 _
                                , Optional ByVal Dto As Double = 0 _
                                , Optional ByVal Dtopp As Double = 0 _
                                , Optional ByVal Idfpago As Integer = 0 _
                                , Optional ByVal Fecha As Date = #1/1/1900# _
                                , Optional ByVal Entregado As Decimal = 0 _
                                , Optional ByVal Observaciones As String = "" _
                                , Optional ByVal facturado As Boolean = False _
                                , Optional ByVal Contabilizado As Boolean = False _
                                , Optional ByVal Pagado As Boolean = False _
                                , Optional ByVal Naturaleza As String = "" _
                                , Optional ByVal Cuenta As String = "" _
                                , Optional ByVal Cuentaabono As String = "" _
                                , Optional ByVal Iva As Boolean = False _
                                , Optional ByVal Bultos As Integer = 0 _
                                , Optional ByVal Idagente1 As Integer = 0 _
                                , Optional ByVal Comision1 As Double = 0 _
                                , Optional ByVal Idagente2 As Integer = 0 _
                                , Optional ByVal Comision2 As Double = 0 _
                                , Optional ByVal Idmoneda As Integer = 0 _
                                , Optional ByVal Kilos As Double = 0 _
                                , Optional ByVal Completo As Boolean = False _
                                , Optional ByVal Idrepartidor As Integer = 0 _
                                , Optional ByVal Idzona As Integer = 0 _
                                , Optional ByVal Aceptado As Boolean = False _
                                , Optional ByVal Portes As Integer = 0 _
                                , Optional ByVal Suplidos As Integer = 0 _
                                , Optional ByVal Pverde As Boolean = False _
                                , Optional ByVal Reqfinanciero As Double = 0 _
                                , Optional ByVal Fecsalida As Date = #1/1/1900# _
                                , Optional ByVal Idtransporte As Integer = 0 _
                                , Optional ByVal Expedicion As String = "" _
                                , Optional ByVal Tracking As String = "" _
                                , Optional ByVal Fecprevistasalida As Date = #1/1/1900# _
                                , Optional ByVal Codespecial As Integer = 0 _
                                , Optional ByVal Fecprevisto As Date = #1/1/1900# _
                                , Optional ByVal Caja As Integer = 0 _
                                , Optional ByVal Feccontable As Date = #1/1/1900# _
                                , Optional ByVal Idincidencias As Integer = 0 _
                                , Optional ByVal Fecservicio As Date = #1/1/1900# _
                                , Optional ByVal Fecvisita As Date = #1/1/1900# _
                                , Optional ByVal Liqcomision1 As Boolean = False _
                                , Optional ByVal Liqcomision2 As Boolean = False _
                                , Optional ByVal idtecnico As Integer = 0 _
                                , Optional ByVal Freparacion As Date = #1/1/1900# _
                                , Optional ByVal Bi1 As Integer = 0 _
                                , Optional ByVal Bi2 As Integer = 0 _
                                , Optional ByVal Bi3 As Integer = 0 _
                                , Optional ByVal Bi4 As Integer = 0 _
                                , Optional ByVal Bi5 As Integer = 0 _
                                , Optional ByVal Bi6 As Integer = 0 _
                                , Optional ByVal Bi7 As Integer = 0 _
                                , Optional ByVal Iva1 As Integer = 0 _
                                , Optional ByVal Iva2 As Integer = 0 _
                                , Optional ByVal Iva3 As Integer = 0 _
                                , Optional ByVal Iva4 As Integer = 0 _
                                , Optional ByVal Iva5 As Integer = 0 _
                                , Optional ByVal Iva6 As Integer = 0 _
                                , Optional ByVal Iva7 As Integer = 0 _
                                , Optional ByVal Req1 As Integer = 0 _
                                , Optional ByVal Req2 As Integer = 0 _
                                , Optional ByVal Req3 As Integer = 0 _
                                , Optional ByVal Req4 As Integer = 0 _
                                , Optional ByVal Req5 As Integer = 0 _
                                , Optional ByVal Req6 As Integer = 0 _
                                , Optional ByVal Req7 As Integer = 0 _
                                , Optional ByVal Irpf1 As Integer = 0 _
                                , Optional ByVal Irpf2 As Integer = 0 _
                                , Optional ByVal Irpf3 As Integer = 0 _
                                , Optional ByVal Irpf4 As Integer = 0 _
                                , Optional ByVal Irpf5 As Integer = 0 _
                                , Optional ByVal Irpf6 As Integer = 0 _
                                , Optional ByVal Irpf7 As Integer = 0 _
                                , Optional ByVal Norden As Integer = 0 _
                                , Optional ByVal Documento As String = "" _
                                , Optional ByVal Fecdocumento As Date = #1/1/1900# _
                                , Optional ByVal Fcontabiliza As Date = #1/1/1900# _
                                , Optional ByVal Npedido As Decimal = 0 _
                                , Optional ByVal Rectificativa As Boolean = False _
                                , Optional ByVal Serierectificativa As String = "" _
                                , Optional ByVal Numerorectificativa As Integer = 0 _
                                , Optional ByVal Asunto As String = "" _
                                , Optional ByVal personacontacto As String = "" _
                                , Optional ByVal feccomienzo As Date = #1/1/1900# _
                                , Optional ByVal Fecfinalizacion As Date = #1/1/1900# _
                                , Optional ByVal estado As Integer = 0 _
                                , Optional ByVal fectope As Date = #1/1/1900# _
                                , Optional ByVal Referenciapedido As String = "" _
                                , Optional ByVal Idtipoportes As Integer = 0 _
                                , Optional ByVal Ruta As String = ""
                                ) As Integer

        ' A new connection is made on every call and closed at the end, so nothing is held between
        ' calls.
        Dim BD As New SqlConnection(CadenaConexion)
        ' The connection object is created just above and has not been opened yet, so on every
        ' call this check finds it Closed and Open runs. With pooling left on in the connection
        ' string, Open takes a pooled physical connection rather than a fresh one, and Close at
        ' the end hands it back.
        Try
            If BD.State <> ConnectionState.Open Then
                ' Open must succeed before the command is built, because ExecuteNonQuery further
                ' down needs an open connection. When Open fails, none of the parameter work below
                ' is done.
                BD.Open()
            End If
        Catch ex As Data.SqlClient.SqlException
            ' Only SqlException is caught here; after the message it is passed on to the caller.
            ' Any other exception from Open goes straight to the caller.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same SqlException and keeps its original stack trace. The
            ' caller sees the message box first and then the exception, and the method returns no
            ' value on this path.
            Throw
        End Try

        ' No CommandTimeout is set, so the command uses the library default of 30 seconds. A
        ' procedure that runs longer than that fails with a SqlException from ExecuteNonQuery.
        Dim cmd As New SqlCommand
        ' The command is bound to the connection opened above. It uses no transaction, so whatever
        ' the procedure writes is committed on its own terms.
        cmd.Connection = BD
        ' With CommandType.StoredProcedure, parameters are matched to the procedure by name, not
        ' by the order they are added. Each name below must match the procedure's declaration
        ' exactly.
        cmd.CommandText = "dbo.gestion_NuevoPedidoCompras1"
        ' The schema prefix dbo is part of CommandText, so the procedure is resolved in that
        ' schema whatever the login's default schema is.
        cmd.CommandType = CommandType.StoredProcedure

        ' Ejercicio and Centro both go out as Int. Centro is sent under the name @Idcentro, so the
        ' procedure must declare @Idcentro and not a name that matches the argument.
        Dim _idsql As New SqlParameter("@Ejercicio", SqlDbType.Int)
        _idsql.Value = Ejercicio
        cmd.Parameters.Add(_idsql)
        Dim _Idcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        _Idcentro.Value = Centro
        cmd.Parameters.Add(_Idcentro)
        ' No Size is given for Char and NVarChar parameters, so the provider sizes each one from
        ' the string passed in. Any length limit comes only from the procedure's own declaration.
        Dim _Serie As New SqlParameter("@Serie", SqlDbType.Char)
        ' Serie is required and has no default. Every optional string argument defaults to an
        ' empty string rather than Nothing, so a string left out reaches the procedure as an empty
        ' value and not as NULL.
        _Serie.Value = Serie
        cmd.Parameters.Add(_Serie)
        ' The Integer argument is sent as Decimal without Precision or Scale, so the provider
        ' takes both from the value. For example, 1234 goes out as a whole decimal number.
        Dim _Numero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ' Numero is the last required argument. Every optional argument after it can be omitted or
        ' passed by name, such as Idproveedor:=5, without disturbing the others.
        _Numero.Value = Numero
        cmd.Parameters.Add(_Numero)

        ' Three further pairs follow the Serie and Numero pattern, each a Char series with an
        ' empty default and a Decimal number with a default of 0. An omitted pair therefore
        ' arrives as an empty string and 0.
        Dim _Seriepedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
        _Seriepedido.Value = Seriepedido
        cmd.Parameters.Add(_Seriepedido)
        Dim _Numeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        _Numeropedido.Value = Numeropedido
        cmd.Parameters.Add(_Numeropedido)
        Dim _Seriealbaran As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        _Seriealbaran.Value = Seriealbaran
        cmd.Parameters.Add(_Seriealbaran)
        Dim _numeroalbaran As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        _numeroalbaran.Value = Numeroalbaran
        cmd.Parameters.Add(_numeroalbaran)
        Dim _Seriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        _Seriefactura.Value = Seriefactura
        cmd.Parameters.Add(_Seriefactura)
        Dim _Numerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        _Numerofactura.Value = Numerofactura
        cmd.Parameters.Add(_Numerofactura)


        ' This supplier id is sent as Decimal even though the other id parameters are Int. Keep
        ' the type in step with the procedure if either side changes.
        Dim _Idproveedor As New SqlParameter("@Idproveedor", SqlDbType.Decimal)
        ' Every id argument defaults to 0, so an omitted id reaches the procedure as the number 0
        ' and not as NULL. Any check for a missing id has to test for zero.
        _Idproveedor.Value = Idproveedor
        cmd.Parameters.Add(_Idproveedor)
        ' Double maps to SQL float as is, so discounts and commissions keep their fractional part.
        ' For example, 12.5 arrives as 12.5.
        Dim _Dto As New SqlParameter("@Dto", SqlDbType.Float)
        _Dto.Value = Dto
        cmd.Parameters.Add(_Dto)
        Dim _Dtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        _Dtopp.Value = Dtopp
        cmd.Parameters.Add(_Dtopp)
        ' Idfpago is sent as a plain Int, like most of the id arguments in this method.
        Dim _Idfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        _Idfpago.Value = Idfpago
        cmd.Parameters.Add(_Idfpago)
        ' Every Date argument defaults to 1/1/1900 rather than Nothing. An unset Date is 1/1/0001,
        ' which is below the 1/1/1753 floor of SQL datetime, and the provider would reject it.
        ' Callers that leave a date out send 1900-01-01.
        Dim _Fecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        ' Fecha is the first of many DateTime parameters. All of them take Date arguments with the
        ' same 1900-01-01 default, so the procedure sees that value for any date the caller did
        ' not give.
        _Fecha.Value = Fecha
        cmd.Parameters.Add(_Fecha)
        ' Money keeps four decimal places. A Decimal such as 99.5 arrives as 99.5000.
        Dim _Entregado As New SqlParameter("@Entregado", SqlDbType.Money)
        ' The Money type holds about plus or minus 922 trillion, with four decimal places.
        ' Entregado is a Decimal argument, so its fractional part is passed on, unlike the Integer
        ' arguments sent as Money further down.
        _Entregado.Value = Entregado
        cmd.Parameters.Add(_Entregado)
        ' NVarChar sends the text as Unicode. The Char parameters send non-Unicode text, which the
        ' server reads through the code page of its collation.
        Dim _Observaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        _Observaciones.Value = Observaciones
        cmd.Parameters.Add(_Observaciones)
        ' Booleans go out as Bit, with True as 1 and False as 0.
        Dim _Facturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        ' The argument is written in lower case and the parameter name in mixed case. VB
        ' identifiers ignore case, so only the string "@Facturado" has to match the procedure.
        _Facturado.Value = facturado
        cmd.Parameters.Add(_Facturado)
        Dim _Contabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        _Contabilizado.Value = Contabilizado
        cmd.Parameters.Add(_Contabilizado)

        Dim _Pagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        _Pagado.Value = Pagado
        cmd.Parameters.Add(_Pagado)
        ' Naturaleza goes out as NVarChar, while the two account fields just below go out as
        ' fixed-length Char. Each type has to agree with the procedure's declaration.
        Dim _Naturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        _Naturaleza.Value = Naturaleza
        cmd.Parameters.Add(_Naturaleza)
        Dim _Cuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        _Cuenta.Value = Cuenta
        cmd.Parameters.Add(_Cuenta)
        Dim _Cuentaabono As New SqlParameter("@Cuentaabono", SqlDbType.Char)
        _Cuentaabono.Value = Cuentaabono
        cmd.Parameters.Add(_Cuentaabono)
        ' @Iva is a Bit flag that takes the Boolean Iva. It is separate from the seven Money
        ' parameters @Iva1 to @Iva7 added further down, which take Integer arguments.
        Dim _Iva As New SqlParameter("@Iva", SqlDbType.Bit)
        _Iva.Value = Iva
        cmd.Parameters.Add(_Iva)
        ' Bultos is an Integer sent as Decimal, with precision taken from the value in the same
        ' way as the document numbers.
        Dim _Bultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        _Bultos.Value = Bultos
        cmd.Parameters.Add(_Bultos)
        ' Two agent slots follow, each an Int id followed by a Float commission. The matching
        ' Liqcomision1 and Liqcomision2 Bit flags come later in the list.
        Dim _Idagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        _Idagente1.Value = Idagente1
        cmd.Parameters.Add(_Idagente1)
        Dim _Comision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        _Comision1.Value = Comision1
        cmd.Parameters.Add(_Comision1)
        Dim _Idagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        _Idagente2.Value = Idagente2
        cmd.Parameters.Add(_Idagente2)
        Dim _Comision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        _Comision2.Value = Comision2
        cmd.Parameters.Add(_Comision2)

        Dim _Idmoneda As New SqlParameter("@Idmoneda", SqlDbType.Int)
        _Idmoneda.Value = Idmoneda
        cmd.Parameters.Add(_Idmoneda)
        ' Kilos is a Double sent as Float, so a weight such as 3.75 reaches the procedure with its
        ' fractional part.
        Dim _Kilos As New SqlParameter("@Kilos", SqlDbType.Float)
        _Kilos.Value = Kilos
        cmd.Parameters.Add(_Kilos)
        Dim _Completo As New SqlParameter("@Completo", SqlDbType.Bit)
        _Completo.Value = Completo
        cmd.Parameters.Add(_Completo)
        Dim _Idrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        _Idrepartidor.Value = Idrepartidor
        cmd.Parameters.Add(_Idrepartidor)
        Dim _Idzona As New SqlParameter("@Idzona", SqlDbType.Int)
        _Idzona.Value = Idzona
        cmd.Parameters.Add(_Idzona)
        Dim _Aceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        _Aceptado.Value = Aceptado
        cmd.Parameters.Add(_Aceptado)
        ' Portes and Suplidos are Integer arguments sent as Money, so they arrive with no
        ' fractional part. For example, 15 arrives as 15.0000.
        Dim _Portes As New SqlParameter("@Portes", SqlDbType.Money)
        _Portes.Value = Portes
        cmd.Parameters.Add(_Portes)
        Dim _Suplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        _Suplidos.Value = Suplidos
        cmd.Parameters.Add(_Suplidos)
        Dim _Pverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        _Pverde.Value = Pverde
        cmd.Parameters.Add(_Pverde)
        ' Reqfinanciero is a Double sent as Float, like the discounts and commissions above.
        Dim _Reqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        _Reqfinanciero.Value = Reqfinanciero
        cmd.Parameters.Add(_Reqfinanciero)
        ' Fecsalida, and every later Date parameter, falls back to 1900-01-01 when the caller
        ' leaves it out.
        Dim _Fecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        _Fecsalida.Value = Fecsalida
        cmd.Parameters.Add(_Fecsalida)
        Dim _Idtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        _Idtransporte.Value = Idtransporte
        cmd.Parameters.Add(_Idtransporte)
        ' Expedicion and Tracking are fixed-length Char with no Size given. A value longer than
        ' the procedure's declared width is cut or rejected on the server side, not here.
        Dim _Expedicion As New SqlParameter("@Expedicion", SqlDbType.Char)
        _Expedicion.Value = Expedicion
        cmd.Parameters.Add(_Expedicion)
        Dim _Tracking As New SqlParameter("@Tracking", SqlDbType.Char)
        _Tracking.Value = Tracking
        cmd.Parameters.Add(_Tracking)
        Dim _Fecprevistasalida As New SqlParameter("@Fecprevistasalida", SqlDbType.DateTime)
        _Fecprevistasalida.Value = Fecprevistasalida
        cmd.Parameters.Add(_Fecprevistasalida)
        ' Codespecial, Caja and Idincidencias are plain Int values that default to 0, and they are
        ' interleaved with the date parameters around them.
        Dim _Codespecial As New SqlParameter("@Codespecial", SqlDbType.Int)
        _Codespecial.Value = Codespecial
        cmd.Parameters.Add(_Codespecial)
        Dim _Fecprevisto As New SqlParameter("@Fecprevisto", SqlDbType.DateTime)
        _Fecprevisto.Value = Fecprevisto
        cmd.Parameters.Add(_Fecprevisto)
        Dim _Caja As New SqlParameter("@Caja", SqlDbType.Int)
        _Caja.Value = Caja
        cmd.Parameters.Add(_Caja)
        Dim _Feccontable As New SqlParameter("@Feccontable", SqlDbType.DateTime)
        _Feccontable.Value = Feccontable
        cmd.Parameters.Add(_Feccontable)
        Dim _Idincidencias As New SqlParameter("@Idincidencias", SqlDbType.Int)
        _Idincidencias.Value = Idincidencias
        cmd.Parameters.Add(_Idincidencias)
        Dim _Fecservicio As New SqlParameter("@Fecservicio", SqlDbType.DateTime)
        _Fecservicio.Value = Fecservicio
        cmd.Parameters.Add(_Fecservicio)
        Dim _Fecvisita As New SqlParameter("@Fecvisita", SqlDbType.DateTime)
        _Fecvisita.Value = Fecvisita
        cmd.Parameters.Add(_Fecvisita)
        ' The two Liqcomision flags belong with the agent and commission pairs above. Each
        ' defaults to False, which is sent as 0.
        Dim _Liqcomision1 As New SqlParameter("@Liqcomision1", SqlDbType.Bit)
        _Liqcomision1.Value = Liqcomision1
        cmd.Parameters.Add(_Liqcomision1)
        Dim _Liqcomision2 As New SqlParameter("@Liqcomision2", SqlDbType.Bit)
        _Liqcomision2.Value = Liqcomision2
        cmd.Parameters.Add(_Liqcomision2)
        ' The argument idtecnico is written in lower case and sent as @Idtecnico. Only the quoted
        ' parameter name has to match the procedure.
        Dim _Idtecnico As New SqlParameter("@Idtecnico", SqlDbType.Int)
        _Idtecnico.Value = idtecnico
        cmd.Parameters.Add(_Idtecnico)
        ' The argument Freparacion is sent under the parameter name @Fecreparacion. The name, not
        ' the argument, must match the procedure.
        Dim _Freparacion As New SqlParameter("@Fecreparacion", SqlDbType.DateTime)
        _Freparacion.Value = Freparacion
        cmd.Parameters.Add(_Freparacion)

        ' The Bi, Iva, Req and Irpf groups share one pattern: slot n of each group is its own
        ' Money parameter, taking an Integer argument with a default of 0. Adding an eighth slot
        ' means changing the argument list, this block and the procedure's declaration together.
        Dim _Bi1 As New SqlParameter("@Bi1", SqlDbType.Money)
        _Bi1.Value = Bi1
        cmd.Parameters.Add(_Bi1)
        Dim _Bi2 As New SqlParameter("@Bi2", SqlDbType.Money)
        _Bi2.Value = Bi2
        cmd.Parameters.Add(_Bi2)
        Dim _Bi3 As New SqlParameter("@Bi3", SqlDbType.Money)
        _Bi3.Value = Bi3
        cmd.Parameters.Add(_Bi3)
        Dim _Bi4 As New SqlParameter("@Bi4", SqlDbType.Money)
        _Bi4.Value = Bi4
        cmd.Parameters.Add(_Bi4)
        Dim _Bi5 As New SqlParameter("@Bi5", SqlDbType.Money)
        _Bi5.Value = Bi5
        cmd.Parameters.Add(_Bi5)
        Dim _Bi6 As New SqlParameter("@Bi6", SqlDbType.Money)
        _Bi6.Value = Bi6
        cmd.Parameters.Add(_Bi6)
        Dim _Bi7 As New SqlParameter("@Bi7", SqlDbType.Money)
        _Bi7.Value = Bi7
        cmd.Parameters.Add(_Bi7)
        ' @Iva1 to @Iva7 are Money amounts built from Integer arguments. They are unrelated to the
        ' Boolean @Iva flag sent earlier.
        Dim _Iva1 As New SqlParameter("@Iva1", SqlDbType.Money)
        _Iva1.Value = Iva1
        cmd.Parameters.Add(_Iva1)
        Dim _Iva2 As New SqlParameter("@Iva2", SqlDbType.Money)
        _Iva2.Value = Iva2
        cmd.Parameters.Add(_Iva2)
        Dim _Iva3 As New SqlParameter("@Iva3", SqlDbType.Money)
        _Iva3.Value = Iva3
        cmd.Parameters.Add(_Iva3)
        Dim _Iva4 As New SqlParameter("@Iva4", SqlDbType.Money)
        _Iva4.Value = Iva4
        cmd.Parameters.Add(_Iva4)
        Dim _Iva5 As New SqlParameter("@Iva5", SqlDbType.Money)
        _Iva5.Value = Iva5
        cmd.Parameters.Add(_Iva5)
        Dim _Iva6 As New SqlParameter("@Iva6", SqlDbType.Money)
        _Iva6.Value = Iva6
        cmd.Parameters.Add(_Iva6)
        Dim _Iva7 As New SqlParameter("@Iva7", SqlDbType.Money)
        _Iva7.Value = Iva7
        cmd.Parameters.Add(_Iva7)

        ' The Req group repeats the Bi pattern, with seven Money parameters fed from Integer
        ' arguments that default to 0.
        Dim _Req1 As New SqlParameter("@Req1", SqlDbType.Money)
        _Req1.Value = Req1
        cmd.Parameters.Add(_Req1)
        Dim _Req2 As New SqlParameter("@Req2", SqlDbType.Money)
        _Req2.Value = Req2
        cmd.Parameters.Add(_Req2)
        Dim _Req3 As New SqlParameter("@Req3", SqlDbType.Money)
        _Req3.Value = Req3
        cmd.Parameters.Add(_Req3)
        Dim _Req4 As New SqlParameter("@Req4", SqlDbType.Money)
        _Req4.Value = Req4
        cmd.Parameters.Add(_Req4)
        Dim _Req5 As New SqlParameter("@Req5", SqlDbType.Money)
        _Req5.Value = Req5
        cmd.Parameters.Add(_Req5)
        Dim _Req6 As New SqlParameter("@Req6", SqlDbType.Money)
        _Req6.Value = Req6
        cmd.Parameters.Add(_Req6)
        Dim _Req7 As New SqlParameter("@Req7", SqlDbType.Money)
        _Req7.Value = Req7
        cmd.Parameters.Add(_Req7)
        ' The Irpf group follows the same seven-slot Money pattern as Bi, Iva and Req, and it
        ' completes the block of 28 amount parameters.
        Dim _Irpf1 As New SqlParameter("@Irpf1", SqlDbType.Money)
        _Irpf1.Value = Irpf1
        cmd.Parameters.Add(_Irpf1)
        Dim _Irpf2 As New SqlParameter("@Irpf2", SqlDbType.Money)
        _Irpf2.Value = Irpf2
        cmd.Parameters.Add(_Irpf2)
        Dim _Irpf3 As New SqlParameter("@Irpf3", SqlDbType.Money)
        _Irpf3.Value = Irpf3
        cmd.Parameters.Add(_Irpf3)
        Dim _Irpf4 As New SqlParameter("@Irpf4", SqlDbType.Money)
        _Irpf4.Value = Irpf4
        cmd.Parameters.Add(_Irpf4)
        Dim _Irpf5 As New SqlParameter("@Irpf5", SqlDbType.Money)
        _Irpf5.Value = Irpf5
        cmd.Parameters.Add(_Irpf5)
        Dim _Irpf6 As New SqlParameter("@Irpf6", SqlDbType.Money)
        _Irpf6.Value = Irpf6
        cmd.Parameters.Add(_Irpf6)
        Dim _Irpf7 As New SqlParameter("@Irpf7", SqlDbType.Money)
        _Irpf7.Value = Irpf7
        cmd.Parameters.Add(_Irpf7)

        ' Norden, Npedido and Numerorectificativa are sent as Decimal like the other document
        ' numbers. Npedido is already a Decimal, so any fractional part reaches the procedure
        ' unchanged.
        Dim _Norden As New SqlParameter("@Norden", SqlDbType.Decimal)
        _Norden.Value = Norden
        cmd.Parameters.Add(_Norden)
        ' Documento goes out as Unicode NVarChar, and the two DateTime values that follow default
        ' to 1900-01-01 when omitted.
        Dim _Documento As New SqlParameter("@Documento", SqlDbType.NVarChar)
        _Documento.Value = Documento
        cmd.Parameters.Add(_Documento)
        Dim _Fecdocumento As New SqlParameter("@Fecdocumento", SqlDbType.DateTime)
        _Fecdocumento.Value = Fecdocumento
        cmd.Parameters.Add(_Fecdocumento)
        Dim _Fcontabiliza As New SqlParameter("@Fcontabiliza", SqlDbType.DateTime)
        _Fcontabiliza.Value = Fcontabiliza
        cmd.Parameters.Add(_Fcontabiliza)
        ' Because Npedido is already a Decimal, the provider infers precision and scale from its
        ' value. For example, 12.34 goes out with precision 4 and scale 2, and 12 goes out with
        ' scale 0.
        Dim _Npedido As New SqlParameter("@Npedido", SqlDbType.Decimal)
        _Npedido.Value = Npedido
        cmd.Parameters.Add(_Npedido)
        ' Rectificativa is a Bit flag, and the series and number pair after it follows the same
        ' pattern as the other series and number pairs.
        Dim _Rectificativa As New SqlParameter("@Rectificativa", SqlDbType.Bit)
        _Rectificativa.Value = Rectificativa
        cmd.Parameters.Add(_Rectificativa)
        ' This is the only NChar parameter. The other series parameters are Char.
        Dim _Serierectificativa As New SqlParameter("@Serierectificativa", SqlDbType.NChar)
        _Serierectificativa.Value = Serierectificativa
        cmd.Parameters.Add(_Serierectificativa)
        Dim _Numerorectificativa As New SqlParameter("@Numerorectificativa", SqlDbType.Decimal)
        _Numerorectificativa.Value = Numerorectificativa
        cmd.Parameters.Add(_Numerorectificativa)
        ' Asunto and Personacontacto are both sent as Unicode NVarChar, with an empty-string
        ' default.
        Dim _Asunto As New SqlParameter("@Asunto", SqlDbType.NVarChar)
        _Asunto.Value = Asunto
        cmd.Parameters.Add(_Asunto)
        Dim _Personacontacto As New SqlParameter("@Personacontacto", SqlDbType.NVarChar)
        _Personacontacto.Value = personacontacto
        cmd.Parameters.Add(_Personacontacto)
        Dim _Feccomienzo As New SqlParameter("@Feccomienzo", SqlDbType.DateTime)
        _Feccomienzo.Value = feccomienzo
        cmd.Parameters.Add(_Feccomienzo)
        ' The argument Fecfinalizacion is sent under the parameter name @Fecfinanciacion. The
        ' procedure must declare that exact name, so renaming either side means changing this
        ' string.
        Dim _Fecfinanciacion As New SqlParameter("@Fecfinanciacion", SqlDbType.DateTime)
        _Fecfinanciacion.Value = Fecfinalizacion
        cmd.Parameters.Add(_Fecfinanciacion)
        ' Estado is an Int that defaults to 0, so an omitted state reaches the procedure as 0.
        Dim _Apud_estado As New SqlParameter("@Estado", SqlDbType.Int)
        _Apud_estado.Value = estado
        cmd.Parameters.Add(_Apud_estado)
        Dim _Fectope As New SqlParameter("@Fectope", SqlDbType.DateTime)
        _Fectope.Value = fectope
        cmd.Parameters.Add(_Fectope)
        ' Referenciapedido is sent as fixed-length Char, like the series and account fields.
        Dim _Referenciapedido As New SqlParameter("@Referenciapedido", SqlDbType.Char)
        _Referenciapedido.Value = Referenciapedido
        cmd.Parameters.Add(_Referenciapedido)
        ' Idtipoportes and Ruta are the last arguments in the list. Ruta goes out as Unicode
        ' NVarChar.
        Dim _Idtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        _Idtipoportes.Value = Idtipoportes
        cmd.Parameters.Add(_Idtipoportes)
        Dim _Ruta As New SqlParameter("@Ruta", SqlDbType.NVarChar)
        _Ruta.Value = Ruta
        cmd.Parameters.Add(_Ruta)

        ' The return value must be registered as a parameter before execution, or the procedure's
        ' RETURN code cannot be read afterwards. The name @RETURN_VALUE is only a label here,
        ' since its Direction marks it as the return slot.
        Dim retval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A stored procedure's RETURN is always an int, which is why this parameter is typed Int.
        ' ReturnValue parameters can sit anywhere in the collection.
        retval.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(retval)

        ' The variable starts at 0. A procedure that ends without an explicit RETURN returns 0, so
        ' that is the code the caller receives in that case.
        Dim i As Int16
        ' The row count from ExecuteNonQuery is discarded; only the return code is used.
        Try
            ' Unlike the Open call above, errors here are not caught or shown in a message box.
            ' Any SqlException raised by the procedure goes straight to the caller after Finally
            ' closes the connection.
            cmd.ExecuteNonQuery()
            ' The return code is stored in a 16-bit variable and then widened to Integer on return.
            ' Codes from -32768 to 32767 pass through unchanged, and a code outside that range raises
            ' an overflow at this line.
            i = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' The connection is closed on every path, after the return code has been read or an
            ' error has been raised.
            BD.Close()
        End Try
        ' This line is reached only when ExecuteNonQuery and the read of the return code both
        ' succeeded. On every other path the method ends with an exception instead of a value.
        Return i
    End Function



#End Region


End Class

End Namespace
