' Inserts records by calling five SQL Server stored procedures: dbo.gestion_NuevaTransferencia,
' dbo.gestion_NuevoPaxCharter, dbo.gestion_NuevoDatosSeguridad, dbo.gestion_NuevoEquipoSeguridad
' and dbo.gestion_NuevoContrato2, one per method. Each method runs the same steps in the same
' order. It builds a fresh SqlConnection from the caller's connection string and opens it, then
' attaches one typed input parameter per argument to a StoredProcedure command. It adds a
' ReturnValue parameter, runs ExecuteNonQuery, reads the integer the procedure returned and closes
' the connection in a Finally. No connection, command or field is shared between methods or
' between calls, so they can be called in any order, and the meaning of the returned integer is
' set by each procedure's RETURN statement.
Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Sends the transfer fields to dbo.gestion_NuevaTransferencia and returns that procedure's
    ''' RETURN value. The dates go as datetime, the two amounts importe and gastos as money, the ids
    ''' as int and every text field as nvarchar, with each parameter named after its argument.
    ''' </summary>
    Public Function NuevaTransferencia(ByVal CadenaConexion As String, ByVal Fecha As Date, ByVal fechaemision As Date, ByVal idcargo As Integer, ByVal idgastos As Integer, ByVal idbanco As Integer, ByVal idestado As Integer, ByVal observaciones As String, ByVal referencia As String, ByVal idtipo As Integer, ByVal importe As Double, ByVal idconcepto As Integer, ByVal concepto As String, ByVal nombre As String, ByVal domicilio As String, ByVal ccc As String, ByVal cpostal As String, ByVal plaza As String, ByVal provincia As String, ByVal cta As String, ByVal gastos As Double) As Integer
        ' The connection belongs to this call alone and is released by the Finally at the end. A
        ' malformed connection string fails here, in the constructor, with an exception that is
        ' not a SqlException, so it reaches the caller without the message dialog.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            ' A new SqlConnection is always closed, so Open is always attempted here. Only
            ' SqlException is caught, and its message is shown in a dialog before it is passed on
            ' to the caller.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same exception object with its original stack
            ' trace, so the caller still gets the failure after the user has seen the message.
            Throw
        End Try


        ' The command is bound to the connection opened above. CommandType.StoredProcedure makes
        ' CommandText a procedure name, so the parameters added below are matched by name, not by
        ' the order they are added in, and each name must match one that the procedure declares.
        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevaTransferencia"
        cms.CommandType = CommandType.StoredProcedure

        ' SQL datetime cannot hold very early dates, so a Date left at its default value fails
        ' with an overflow when the command is executed, not when the value is assigned here. The
        ' same holds for every DateTime parameter in this file.
        Dim prmFecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        cms.Parameters.Add(prmFecha)

        Dim prmfechaemi As New SqlClient.SqlParameter("@fechaemision", SqlDbType.DateTime)
        prmfechaemi.Value = fechaemision
        cms.Parameters.Add(prmfechaemi)

        Dim prmidcargo As New SqlClient.SqlParameter("@idcargo", SqlDbType.Int)
        prmidcargo.Value = idcargo
        cms.Parameters.Add(prmidcargo)

        Dim prmidgastos As New SqlClient.SqlParameter("@idgastos", SqlDbType.Int)
        prmidgastos.Value = idgastos
        cms.Parameters.Add(prmidgastos)

        Dim prmidbanco As New SqlClient.SqlParameter("@idbanco", SqlDbType.Int)
        prmidbanco.Value = idbanco
        cms.Parameters.Add(prmidbanco)

        Dim prmidestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        prmidestado.Value = idestado
        cms.Parameters.Add(prmidestado)

        ' No Size is set on the nvarchar parameters, so SqlClient takes each length from the
        ' string value. A string passed as Nothing leaves Value unset, and SqlClient then treats
        ' the parameter as not supplied, so the procedure's default applies or the call fails.
        Dim prmobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        prmobservaciones.Value = observaciones
        cms.Parameters.Add(prmobservaciones)

        Dim prmreferencia As New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        prmreferencia.Value = referencia
        cms.Parameters.Add(prmreferencia)

        ' A Double sent as money keeps at most four decimal places, so a value such as 0.33333
        ' arrives as 0.3333. Sums the procedure computes from stored amounts can therefore differ
        ' slightly from the same sums done on the caller's Doubles.
        Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        prmimporte.Value = importe
        cms.Parameters.Add(prmimporte)

        Dim prmidconcepto As New SqlClient.SqlParameter("@idconcepto", SqlDbType.Int)
        prmidconcepto.Value = idconcepto
        cms.Parameters.Add(prmidconcepto)

        Dim prmconcepto As New SqlClient.SqlParameter("@concepto", SqlDbType.NVarChar)
        prmconcepto.Value = concepto
        cms.Parameters.Add(prmconcepto)

        Dim prmnombre As New SqlClient.SqlParameter("@nombre", SqlDbType.NVarChar)
        prmnombre.Value = nombre
        cms.Parameters.Add(prmnombre)

        Dim prmdomicilio As New SqlClient.SqlParameter("@domicilio", SqlDbType.NVarChar)
        prmdomicilio.Value = domicilio
        cms.Parameters.Add(prmdomicilio)

        Dim prmccc As New SqlClient.SqlParameter("@ccc", SqlDbType.NVarChar)
        prmccc.Value = ccc
        cms.Parameters.Add(prmccc)

        Dim prmcpostal As New SqlClient.SqlParameter("@cpostal", SqlDbType.NVarChar)
        prmcpostal.Value = cpostal
        cms.Parameters.Add(prmcpostal)

        Dim prmplaza As New SqlClient.SqlParameter("@plaza", SqlDbType.NVarChar)
        prmplaza.Value = plaza
        cms.Parameters.Add(prmplaza)

        Dim prmprovincia As New SqlClient.SqlParameter("@provincia", SqlDbType.NVarChar)
        prmprovincia.Value = provincia
        cms.Parameters.Add(prmprovincia)

        Dim prmcta As New SqlClient.SqlParameter("@cta", SqlDbType.NVarChar)
        prmcta.Value = cta
        cms.Parameters.Add(prmcta)

        ' gastos is the amount and is sent as money like importe, so the same four-decimal limit
        ' applies. It is separate from the integer idgastos added earlier, and both are always
        ' sent.
        Dim prmgastos As New SqlClient.SqlParameter("@gastos", SqlDbType.Money)
        prmgastos.Value = gastos
        cms.Parameters.Add(prmgastos)

        ' The name is only a label. A parameter whose Direction is ReturnValue receives the
        ' integer from the procedure's RETURN statement whatever it is called, and it holds
        ' nothing until ExecuteNonQuery has finished.
        Dim prmResultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmResultado.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(prmResultado)

        Dim Resultado As Integer
        Try
            ' Runs the procedure. A SqlException raised during execution, such as a constraint
            ' violation or an error the procedure raises itself, is not caught. Unlike a failure
            ' to open, it reaches the caller with no dialog, after the Finally has closed the
            ' connection.
            cms.ExecuteNonQuery()

            ' Read only after ExecuteNonQuery, because the return value is filled in when
            ' execution completes. The Object is converted to Integer implicitly, so a DBNull here
            ' would throw InvalidCastException instead of giving 0.
            Resultado = cms.Parameters("@RETURN_VALUE").Value
        Finally
            ' Runs on success and on failure alike, so the connection opened at the top is
            ' released even when execution or the read of the return value throws.
            cn.Close()
        End Try

        Return CInt(Resultado)
    End Function

    ''' <summary>
    ''' Same open, bind, execute and close sequence as NuevaTransferencia, against
    ''' dbo.gestion_NuevoPaxCharter. Every argument after the connection string becomes one input
    ''' parameter with the same name prefixed by @, and the procedure's RETURN value is returned.
    ''' </summary>
    Public Function NuevoPaxharter(ByVal CadenaConexion As String, ByVal idcliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal fianza As Double, ByVal importe As Double, ByVal idestado As Integer, ByVal fecreserva As Date, ByVal pcontacto As String, ByVal fanulacion As Date, ByVal importeanulacion As Double, ByVal facturara As Integer, ByVal idfpago As Integer, ByVal dto As Double, ByVal obs As String, ByVal nreserva As Integer, ByVal localizador As String, ByVal impservicios As Double, ByVal nli As Integer) As Integer
        ' A new connection per call, opened by the block below and closed in the Finally at the
        ' end of the method.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoPaxCharter"
        cms.CommandType = CommandType.StoredProcedure

        Dim prmidcliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        prmidcliente.Value = idcliente
        cms.Parameters.Add(prmidcliente)

        Dim prmejercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        prmejercicio.Value = ejercicio
        cms.Parameters.Add(prmejercicio)

        Dim prmcentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        prmcentro.Value = centro
        cms.Parameters.Add(prmcentro)
        ' serie goes as non-Unicode char rather than nvarchar. No Size is set, so its length
        ' follows the string passed in.
        Dim prmserie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        prmserie.Value = serie
        cms.Parameters.Add(prmserie)
        Dim prmnumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        prmnumero.Value = numero
        cms.Parameters.Add(prmnumero)

        Dim prmfianza As New SqlClient.SqlParameter("@fianza", SqlDbType.Money)
        prmfianza.Value = fianza
        cms.Parameters.Add(prmfianza)

        Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        prmimporte.Value = importe
        cms.Parameters.Add(prmimporte)

        Dim prmidestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        prmidestado.Value = idestado
        cms.Parameters.Add(prmidestado)

        Dim prmfecreserva As New SqlClient.SqlParameter("@fecreserva", SqlDbType.DateTime)
        prmfecreserva.Value = fecreserva
        cms.Parameters.Add(prmfecreserva)

        Dim prmpcontacto As New SqlClient.SqlParameter("@pcontacto", SqlDbType.NVarChar)
        prmpcontacto.Value = pcontacto
        cms.Parameters.Add(prmpcontacto)

        ' fanulacion is a plain Date, so it is always sent with a value. This method offers no way
        ' to pass SQL NULL for it, and a Date left at its default fails the datetime range check
        ' on execute.
        Dim prmfanulacion As New SqlClient.SqlParameter("@fanulacion", SqlDbType.DateTime)
        prmfanulacion.Value = fanulacion
        cms.Parameters.Add(prmfanulacion)

        Dim prmimporteanulacion As New SqlClient.SqlParameter("@importeanulacion", SqlDbType.Money)
        prmimporteanulacion.Value = importeanulacion
        cms.Parameters.Add(prmimporteanulacion)

        Dim prmfacturara As New SqlClient.SqlParameter("@facturara", SqlDbType.Int)
        prmfacturara.Value = facturara
        cms.Parameters.Add(prmfacturara)

        Dim prmidfpago As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        prmidfpago.Value = idfpago
        cms.Parameters.Add(prmidfpago)

        ' dto goes as float, which is double precision, so the Double reaches the procedure
        ' without the four-decimal limit that the money parameters fianza, importe,
        ' importeanulacion and impservicios have.
        Dim prmdto As New SqlClient.SqlParameter("@dto", SqlDbType.Float)
        prmdto.Value = dto
        cms.Parameters.Add(prmdto)

        Dim prmobs As New SqlClient.SqlParameter("@obs", SqlDbType.NVarChar)
        prmobs.Value = obs
        cms.Parameters.Add(prmobs)

        Dim prmnreserva As New SqlClient.SqlParameter("@nreserva", SqlDbType.Int)
        prmnreserva.Value = nreserva
        cms.Parameters.Add(prmnreserva)

        Dim prmlocalizador As New SqlClient.SqlParameter("@localizador", SqlDbType.NVarChar)
        prmlocalizador.Value = localizador
        cms.Parameters.Add(prmlocalizador)


        Dim prmimpservicios As New SqlClient.SqlParameter("@impservicios", SqlDbType.Money)
        prmimpservicios.Value = impservicios
        cms.Parameters.Add(prmimpservicios)

        Dim prmnli As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        prmnli.Value = nli
        cms.Parameters.Add(prmnli)

        Dim prmResultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmResultado.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(prmResultado)

        Dim Resultado As Integer
        Try
            ' As in NuevaTransferencia, errors raised while the procedure runs reach the caller
            ' without a dialog, and the Finally still closes the connection.
            cms.ExecuteNonQuery()

            ' Implicit Object-to-Integer conversion; a DBNull here would throw rather than yield
            ' 0.
            Resultado = cms.Parameters("@RETURN_VALUE").Value
        Finally
            cn.Close()
        End Try

        Return CInt(Resultado)
    End Function

    ''' <summary>
    ''' Sends one safety-data row to dbo.gestion_NuevoDatosSeguridad with the same open, bind,
    ''' execute and close sequence as the methods above, and returns the procedure's RETURN value.
    ''' It takes six date arguments, all sent as datetime, plus ids as int, cantidad as float,
    ''' acepta as bit, importe as money and the text fields as nvarchar.
    ''' </summary>
    Public Function NuevoDatosSeguridad(ByVal CadenaConexion As String, ByVal idcontrato As Integer, ByVal idEmbarcacion As Integer, ByVal nli As Integer, ByVal idarticulo As Integer, ByVal idmodelo As Integer, ByVal idmarca As Integer, ByVal nserie As String, ByVal marina As Integer, ByVal fentrada As Date, ByVal localizacion As String, ByVal fecproxima As Date, ByVal cantidad As Double, ByVal fecaducidad As Date, ByVal fecompra As Date, ByVal nregistro As String, ByVal fecultimarevision As Date, ByVal concepto As String, ByVal normais As String, ByVal mmsi As String, ByVal codigo As String, ByVal acepta As Boolean, ByVal fecambiobateria As Date, ByVal importe As Double) As Integer
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                ' Only a SqlException from Open shows a dialog. Anything raised later in this
                ' method passes straight to the caller.
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoDatosSeguridad"
        cms.CommandType = CommandType.StoredProcedure

        Dim prmidcontrato As New SqlClient.SqlParameter("@idcontrato", SqlDbType.Int)
        prmidcontrato.Value = idcontrato
        cms.Parameters.Add(prmidcontrato)

        Dim prmidEmbarcacion As New SqlClient.SqlParameter("@idembarcacion", SqlDbType.Int)
        prmidEmbarcacion.Value = idEmbarcacion
        cms.Parameters.Add(prmidEmbarcacion)

        Dim prmnli As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        prmnli.Value = nli
        cms.Parameters.Add(prmnli)

        Dim prmidarticulo As New SqlClient.SqlParameter("@idarticulo", SqlDbType.Int)
        prmidarticulo.Value = idarticulo
        cms.Parameters.Add(prmidarticulo)

        Dim prmidmodelo As New SqlClient.SqlParameter("@idmodelo", SqlDbType.Int)
        prmidmodelo.Value = idmodelo
        cms.Parameters.Add(prmidmodelo)

        Dim prmidmarca As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        prmidmarca.Value = idmarca
        cms.Parameters.Add(prmidmarca)

        Dim prmnserie As New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        prmnserie.Value = nserie
        cms.Parameters.Add(prmnserie)

        Dim prmmarina As New SqlClient.SqlParameter("@marina", SqlDbType.Int)
        prmmarina.Value = marina
        cms.Parameters.Add(prmmarina)

        Dim prmfentrada As New SqlClient.SqlParameter("@fentrada", SqlDbType.DateTime)
        prmfentrada.Value = fentrada
        cms.Parameters.Add(prmfentrada)

        Dim prmlocalizacion As New SqlClient.SqlParameter("@localizacion", SqlDbType.NVarChar)
        prmlocalizacion.Value = localizacion
        cms.Parameters.Add(prmlocalizacion)

        Dim prmfecproxima As New SqlClient.SqlParameter("@fecproxima", SqlDbType.DateTime)
        prmfecproxima.Value = fecproxima
        cms.Parameters.Add(prmfecproxima)

        ' cantidad is sent as float, so a fractional quantity such as 2.5 keeps its full Double
        ' precision, unlike importe further down, which is sent as money.
        Dim prmcantidad As New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        prmcantidad.Value = cantidad
        cms.Parameters.Add(prmcantidad)

        Dim prmfecaducidad As New SqlClient.SqlParameter("@fecaducidad", SqlDbType.DateTime)
        prmfecaducidad.Value = fecaducidad
        cms.Parameters.Add(prmfecaducidad)

        Dim prmfecompra As New SqlClient.SqlParameter("@fecompra", SqlDbType.DateTime)
        prmfecompra.Value = fecompra
        cms.Parameters.Add(prmfecompra)

        Dim prmnregistro As New SqlClient.SqlParameter("@nregistro", SqlDbType.NVarChar)
        prmnregistro.Value = nregistro
        cms.Parameters.Add(prmnregistro)

        Dim prmfecultimarevision As New SqlClient.SqlParameter("@fecultimarevision", SqlDbType.DateTime)
        prmfecultimarevision.Value = fecultimarevision
        cms.Parameters.Add(prmfecultimarevision)

        Dim prmconcepto As New SqlClient.SqlParameter("@concepto", SqlDbType.NVarChar)
        prmconcepto.Value = concepto
        cms.Parameters.Add(prmconcepto)

        Dim prmnormais As New SqlClient.SqlParameter("@normais", SqlDbType.NVarChar)
        prmnormais.Value = normais
        cms.Parameters.Add(prmnormais)

        Dim prmmmsi As New SqlClient.SqlParameter("@mmsi", SqlDbType.NVarChar)
        prmmmsi.Value = mmsi
        cms.Parameters.Add(prmmmsi)

        Dim prmcodigo As New SqlClient.SqlParameter("@codigo", SqlDbType.NVarChar)
        prmcodigo.Value = codigo
        cms.Parameters.Add(prmcodigo)

        ' acepta is sent as bit, so True arrives as 1 and False as 0.
        Dim prmacepta As New SqlClient.SqlParameter("@acepta", SqlDbType.Bit)
        prmacepta.Value = acepta
        cms.Parameters.Add(prmacepta)

        ' fecambiobateria, like the other five date arguments in this method, is a non-nullable
        ' Date. Every call therefore sends six concrete dates, and any of them left at its default
        ' fails the datetime range check when the command runs.
        Dim prmfecambiobateria As New SqlClient.SqlParameter("@fecambiobateria", SqlDbType.DateTime)
        prmfecambiobateria.Value = fecambiobateria
        cms.Parameters.Add(prmfecambiobateria)

        ' Sent as money, so importe keeps four decimal places, the same limit as the money amounts
        ' in the other methods.
        Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        prmimporte.Value = importe
        cms.Parameters.Add(prmimporte)

        Dim prmResultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmResultado.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(prmResultado)

        Dim Resultado As Integer
        Try
            ' Execution errors are not caught here; they go to the caller after the Finally closes
            ' the connection.
            cms.ExecuteNonQuery()

            ' Read after execution completes; converted implicitly, so a DBNull would throw
            ' InvalidCastException.
            Resultado = cms.Parameters("@RETURN_VALUE").Value
        Finally
            cn.Close()
        End Try

        Return CInt(Resultado)
    End Function

    ''' <summary>
    ''' The smallest of the methods. It sends a single text value to
    ''' dbo.gestion_NuevoEquipoSeguridad and returns the procedure's RETURN value, with the same
    ''' connection handling, error dialog and Finally as the others.
    ''' </summary>
    Public Function NuevoEquipoSeguridad(ByVal CadenaConexion As String, ByVal descripcion As String) As Integer
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoEquipoSeguridad"
        cms.CommandType = CommandType.StoredProcedure

        Dim prmdescripcion As New SqlClient.SqlParameter("Descripcion", SqlDbType.NVarChar)
        ' Sent as nvarchar with its length taken from the string. A descripcion of Nothing leaves
        ' Value unset, which SqlClient treats as a parameter that was not supplied.
        prmdescripcion.Value = descripcion
        cms.Parameters.Add(prmdescripcion)

        Dim prmResultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmResultado.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(prmResultado)

        Dim Resultado As Integer
        Try
            cms.ExecuteNonQuery()

            ' Read only after ExecuteNonQuery, when the procedure's return value has been filled
            ' in.
            Resultado = cms.Parameters("@RETURN_VALUE").Value
        Finally
            cn.Close()
        End Try

        Return CInt(Resultado)
    End Function

    Public Function NuevoContrato2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal ruta As String, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer


        ' Connection owned by this call only and closed in the Finally before the return.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoContrato2"
        cms.CommandType = CommandType.StoredProcedure

        Dim prmejercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmejercicio.Value = Ejercicio
        cms.Parameters.Add(prmejercicio)

        Dim prmIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        prmIdcentro.Value = Centro
        cms.Parameters.Add(prmIdcentro)

        Dim prmserie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        prmserie.Value = Serie
        cms.Parameters.Add(prmserie)

        ' Numero is an Integer but is sent as decimal with no precision or scale set. A whole
        ' number converts exactly, so 1234 reaches the procedure as 1234. The same applies to
        ' Cliente, Cajas, Numerodoc, numeroticke, numerooferta, numeropedido and numeroalbaran
        ' below.
        Dim prmnumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        prmnumero.Value = Numero
        cms.Parameters.Add(prmnumero)

        Dim prmcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmcliente.Value = Cliente
        cms.Parameters.Add(prmcliente)

        Dim prmnli As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        prmnli.Value = Nli
        cms.Parameters.Add(prmnli)

        ' Articulo is a String and is sent as nvarchar under @Idarticulo, unlike the int-typed Id
        ' parameters around it. Articulo2 is handled the same way under @Idarticulo2.
        Dim prmarticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        prmarticulo.Value = Articulo
        cms.Parameters.Add(prmarticulo)

        Dim prmdescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        prmdescripcion.Value = Descripcion
        cms.Parameters.Add(prmdescripcion)

        Dim prmcantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        prmcantidad.Value = Cantidad
        cms.Parameters.Add(prmcantidad)

        Dim prmprecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Float)
        prmprecio.Value = Precio
        cms.Parameters.Add(prmprecio)

        Dim prmdto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        prmdto.Value = Dto
        cms.Parameters.Add(prmdto)

        Dim prmdtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        prmdtolinea.Value = Dtolinea
        cms.Parameters.Add(prmdtolinea)

        Dim prmcomision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmcomision1.Value = Comision1
        cms.Parameters.Add(prmcomision1)

        Dim prmcomision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmcomision2.Value = Comision2
        cms.Parameters.Add(prmcomision2)

        Dim prmpverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        prmpverde.Value = Pverde
        cms.Parameters.Add(prmpverde)

        Dim prmiva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmiva.Value = Iva
        cms.Parameters.Add(prmiva)

        Dim prmalmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        prmalmacen.Value = Almacen
        cms.Parameters.Add(prmalmacen)

        Dim prmdtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        prmdtokilo.Value = Dtokilo
        cms.Parameters.Add(prmdtokilo)

        ' Dtoeuros and the two Comisioneuros amounts go as money and keep four decimal places.
        ' Dto, Dtolinea, Dtokilo, Comision1 and Comision2 go as float and keep full Double
        ' precision.
        Dim prmdtoeuro As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        prmdtoeuro.Value = Dtoeuros
        cms.Parameters.Add(prmdtoeuro)

        Dim prmcomiseur1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        prmcomiseur1.Value = Comisioneuros1
        cms.Parameters.Add(prmcomiseur1)

        Dim prmcomiseur2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        prmcomiseur2.Value = Comisioneuros2
        cms.Parameters.Add(prmcomiseur2)

        Dim prmcanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        prmcanservida.Value = Canservida
        cms.Parameters.Add(prmcanservida)

        ' Lineacompleta, Fijo and Marco are the three Boolean arguments, each sent as bit, so True
        ' arrives as 1 and False as 0.
        Dim prmlineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        prmlineacompleta.Value = Lineacompleta
        cms.Parameters.Add(prmlineacompleta)

        Dim prmcajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Decimal)
        prmcajas.Value = Cajas
        cms.Parameters.Add(prmcajas)

        Dim prmlargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        prmlargo.Value = Largo
        cms.Parameters.Add(prmlargo)

        Dim prmancho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        prmancho.Value = Ancho
        cms.Parameters.Add(prmancho)

        Dim prmalto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        prmalto.Value = Alto
        cms.Parameters.Add(prmalto)

        ' Nserie is sent here as non-Unicode char, while the nserie argument of
        ' NuevoDatosSeguridad is sent as nvarchar.
        Dim prmnserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        prmnserie.Value = Nserie
        cms.Parameters.Add(prmnserie)

        Dim prmtalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        prmtalla.Value = Talla
        cms.Parameters.Add(prmtalla)

        Dim prmcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        prmcolor.Value = Color
        cms.Parameters.Add(prmcolor)

        Dim prmmodelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        prmmodelo.Value = Modelo
        cms.Parameters.Add(prmmodelo)

        Dim prmacabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        prmacabado.Value = Acabado
        cms.Parameters.Add(prmacabado)

        Dim prmplaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        prmplaca.Value = Placa
        cms.Parameters.Add(prmplaca)

        Dim prmsuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        prmsuplemento.Value = Suplemento
        cms.Parameters.Add(prmsuplemento)

        Dim prmtipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        prmtipo.Value = Tipo
        cms.Parameters.Add(prmtipo)

        Dim prmcantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        prmcantidadb.Value = Cantidadb
        cms.Parameters.Add(prmcantidadb)

        Dim prmpartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        prmpartida.Value = Partida
        cms.Parameters.Add(prmpartida)

        Dim prmincidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        prmincidencia.Value = Incidencia
        cms.Parameters.Add(prmincidencia)

        Dim prmpeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        prmpeso.Value = Peso
        cms.Parameters.Add(prmpeso)


        Dim prmembalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        prmembalaje.Value = Embalaje
        cms.Parameters.Add(prmembalaje)

        ' Descripcion2 and Observaciones go as non-Unicode char, unlike Descripcion, which is
        ' nvarchar. No Size is set, so each length follows its string.
        Dim prmdescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        prmdescripcion2.Value = Descripcion2
        cms.Parameters.Add(prmdescripcion2)

        Dim prmobservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        prmobservaciones.Value = Observaciones
        cms.Parameters.Add(prmobservaciones)

        Dim prmarticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        prmarticulo2.Value = Articulo2
        cms.Parameters.Add(prmarticulo2)

        Dim prmseriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        prmseriedoc.Value = Seriedoc
        cms.Parameters.Add(prmseriedoc)

        Dim prmnumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        prmnumerodoc.Value = Numerodoc
        cms.Parameters.Add(prmnumerodoc)

        Dim prmusuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        prmusuario.Value = Usuario
        cms.Parameters.Add(prmusuario)

        Dim prmfijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        prmfijo.Value = Fijo
        cms.Parameters.Add(prmfijo)

        Dim prmmarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        prmmarco.Value = Marco
        cms.Parameters.Add(prmmarco)

        Dim prmruta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        prmruta.Value = ruta
        cms.Parameters.Add(prmruta)

        ' The four serie and numero pairs for ticke, oferta, pedido and albaran each go as a char
        ' series followed by a decimal number, built the same way as Seriedoc and Numerodoc above.
        Dim prmserieticke As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        prmserieticke.Value = serieticke
        cms.Parameters.Add(prmserieticke)

        Dim prmnumeroticke As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        prmnumeroticke.Value = numeroticke
        cms.Parameters.Add(prmnumeroticke)

        Dim prmserieoferta As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        prmserieoferta.Value = serieoferta
        cms.Parameters.Add(prmserieoferta)

        Dim prmnumerooferta As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        prmnumerooferta.Value = numerooferta
        cms.Parameters.Add(prmnumerooferta)

        Dim prmseriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        prmseriepedido.Value = seriepedido
        cms.Parameters.Add(prmseriepedido)

        Dim prmnumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        prmnumeropedido.Value = numeropedido
        cms.Parameters.Add(prmnumeropedido)

        Dim prmseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        prmseriealbaran.Value = seriealbaran
        cms.Parameters.Add(prmseriealbaran)

        Dim prmnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        prmnumeroalbaran.Value = numeroalbaran
        cms.Parameters.Add(prmnumeroalbaran)

        Dim prmResultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmResultado.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(prmResultado)

        ' Unlike the other methods, this one turns a DBNull return value into 0. A result of 0 therefore covers both a procedure that returned 0 and
        ' one that returned no value.
        Dim Resultado As Integer = 0
        Try
            ' Execution errors propagate to the caller without a dialog; the Finally below still
            ' closes the connection.
            cms.ExecuteNonQuery()

            ' The DBNull test has to come before the assignment, because converting DBNull to
            ' Integer would throw. When the test fails, Resultado keeps the value it was declared
            ' with.
            If Not IsDBNull(cms.Parameters("@RETURN_VALUE").Value) Then
                Resultado = cms.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            ' Closes the connection whether execution succeeded or threw, so no connection from
            ' this call is left open.
            cn.Close()
        End Try
        Return Resultado
    End Function

End Class
End Namespace
