' Inserts new records through SQL Server stored procedures: an incidencia, a customer shipping
' address, a commercial management entry, kit entries for an article and for a modelo, a cargo and
' an escandallo entry for a modelo. Each function runs the same sequence. It opens its own
' SqlConnection from the connection string it is given, builds a stored-procedure SqlCommand with
' one typed input parameter per argument plus a return-value parameter, runs it with
' ExecuteNonQuery, and returns the procedure's integer return code after narrowing it through
' CShort. No state is kept between calls, so the functions can be called in any order. What a
' given return code means is decided by each procedure.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Nueva incidencia
    ''' </summary>
    ''' <remarks>Hemos optado por crear varios procedimientos almacendos</remarks>
    Public Function NuevaIncidencia(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal fecha As Date, ByVal usuario As Integer, ByVal incidencia As Integer, ByVal cliente As Integer, ByVal observaciones As String, ByVal tipodocumento As Integer, ByVal ejerciciodocumento As Integer, ByVal centrodocumento As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer, ByVal departamento As Integer, ByVal finalizada As Boolean, ByVal fecfin As Date, ByVal transporte As Integer, ByVal expedicion As String, ByVal bultos As Double, ByVal valor As Double, ByVal origen As Integer, ByVal destino As Integer, ByVal descripcion As String, ByVal estado As Integer) As Integer
        ''crear uan nueva incidencia
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' A SqlConnection created on the line above is in the Closed state, so the State test
        ' passes and Open is always reached here.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

                ' If Open fails, the message is shown and the same exception is then passed on
                ' to the caller.
                MessageBox.Show(ex.Message)
                Throw

        End Try


        ' The command is built only after Open has succeeded, so a failed Open leaves no command
        ' or open connection behind.
        Dim DbCommand As New SqlCommand
        Dim pejercicio As SqlParameter
        Dim pcentro As SqlParameter
        Dim pserie As SqlParameter
        Dim pnumero As SqlParameter
        Dim pcliente As SqlParameter
        Dim pfecha As SqlParameter
        Dim pusuario As SqlParameter
        Dim pincidencia As SqlParameter
        Dim pobservaciones As SqlParameter
        Dim ptipodocumento As SqlParameter
        Dim pdocejerciciodocumento As SqlParameter
        Dim pdoccentrodocumento As SqlParameter
        Dim pdocseriedoc As SqlParameter
        Dim pdocnumerodoc As SqlParameter
        Dim pdepartamento As SqlParameter
        Dim pfinalizada As SqlParameter
        Dim pfecfin As SqlParameter
        Dim ptransporte As SqlParameter
        Dim pexpedicion As SqlParameter
        Dim pbultos As SqlParameter
        Dim pvalor As SqlParameter
        Dim ppedexp As SqlParameter
        Dim pestado As SqlParameter
        Dim pidorigen As SqlParameter
        Dim piddestino As SqlParameter
        Dim RETURN_VALUE As SqlParameter


        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. The order of the
        ' Add calls below does not have to match the procedure's declaration order, but every name
        ' must match a parameter the procedure declares.
        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevaIncidencia"
        DbCommand.CommandType = CommandType.StoredProcedure

        'Parametro que recibe un valor
        pejercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        pejercicio.Value = Ejercicio
        DbCommand.Parameters.Add(pejercicio)
        pcentro = New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        DbCommand.Parameters.Add(pcentro)
        ' Char and NVarChar parameters here are created without a Size, so SqlClient sizes them
        ' from the string passed in. A Nothing string is passed as it is and is not turned into
        ' DBNull.Value.
        pserie = New SqlParameter("@serie", SqlDbType.Char)
        pserie.Value = Serie
        DbCommand.Parameters.Add(pserie)
        pnumero = New SqlParameter("@numero", SqlDbType.Int)
        pnumero.Value = Numero
        DbCommand.Parameters.Add(pnumero)
        ' SqlDbType.DateTime accepts only values inside SQL Server's datetime range. An unassigned
        ' VB Date falls below that range, and ExecuteNonQuery then raises an exception. The same
        ' applies to fecfin below.
        pfecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        pfecha.Value = fecha
        DbCommand.Parameters.Add(pfecha)
        pusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        pusuario.Value = usuario
        DbCommand.Parameters.Add(pusuario)
        pincidencia = New SqlParameter("@idincidencia", SqlDbType.Int)
        pincidencia.Value = incidencia
        DbCommand.Parameters.Add(pincidencia)
        ' The Integer cliente is sent as SQL decimal with no Precision or Scale set, so the whole
        ' number goes across unchanged; for example, 1024 arrives as 1024. numerodoc below is
        ' handled the same way.
        pcliente = New SqlParameter("@idcliente", SqlDbType.Decimal)
        pcliente.Value = cliente
        DbCommand.Parameters.Add(pcliente)
        pobservaciones = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pobservaciones.Value = observaciones
        DbCommand.Parameters.Add(pobservaciones)
        ptipodocumento = New SqlParameter("@idtipodocumento", SqlDbType.Int)
        ptipodocumento.Value = tipodocumento
        DbCommand.Parameters.Add(ptipodocumento)
        pdocejerciciodocumento = New SqlParameter("@ejerciciodocumento", SqlDbType.Int)
        pdocejerciciodocumento.Value = ejerciciodocumento
        DbCommand.Parameters.Add(pdocejerciciodocumento)
        pdoccentrodocumento = New SqlParameter("@centrodocumento", SqlDbType.Int)
        pdoccentrodocumento.Value = centrodocumento
        DbCommand.Parameters.Add(pdoccentrodocumento)
        pdocseriedoc = New SqlParameter("@seriedoc", SqlDbType.Char)
        pdocseriedoc.Value = seriedoc
        DbCommand.Parameters.Add(pdocseriedoc)
        pdocnumerodoc = New SqlParameter("@numerodoc", SqlDbType.Decimal)
        pdocnumerodoc.Value = numerodoc
        DbCommand.Parameters.Add(pdocnumerodoc)
        pdepartamento = New SqlParameter("@iddepartamento", SqlDbType.Int)
        pdepartamento.Value = departamento
        DbCommand.Parameters.Add(pdepartamento)
        ' The Boolean maps to bit, so True arrives as 1 and False as 0.
        pfinalizada = New SqlParameter("@finalizada", SqlDbType.Bit)
        pfinalizada.Value = finalizada
        DbCommand.Parameters.Add(pfinalizada)
        pfecfin = New SqlParameter("@fecfin", SqlDbType.DateTime)
        pfecfin.Value = fecfin
        DbCommand.Parameters.Add(pfecfin)
        ptransporte = New SqlParameter("@idagenciatransporte", SqlDbType.Int)
        ptransporte.Value = transporte
        DbCommand.Parameters.Add(ptransporte)
        pexpedicion = New SqlParameter("@expedicion", SqlDbType.Char)
        pexpedicion.Value = expedicion
        DbCommand.Parameters.Add(pexpedicion)
        ' bultos goes as float, matching the Double argument, so fractional values are kept.
        pbultos = New SqlParameter("@bultos", SqlDbType.Float)
        pbultos.Value = bultos
        DbCommand.Parameters.Add(pbultos)
        ' The money type holds at most four decimal places, so digits of the Double beyond that
        ' are not kept.
        pvalor = New SqlParameter("@valor", SqlDbType.Money)
        pvalor.Value = valor
        DbCommand.Parameters.Add(pvalor)
        pidorigen = New SqlParameter("@origen", SqlDbType.Int)
        pidorigen.Value = origen
        DbCommand.Parameters.Add(pidorigen)
        piddestino = New SqlParameter("@destino", SqlDbType.Int)
        piddestino.Value = destino
        DbCommand.Parameters.Add(piddestino)
        ' The variable ppedexp carries the @descripcion argument. Only the parameter name reaches
        ' the procedure, not the variable name.
        ppedexp = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        ppedexp.Value = descripcion
        DbCommand.Parameters.Add(ppedexp)
        pestado = New SqlParameter("@idestado", SqlDbType.Int)
        pestado.Value = estado
        DbCommand.Parameters.Add(pestado)
        ' A ReturnValue parameter receives the integer that the procedure passes to RETURN. Its
        ' Value is filled only after execution has finished.
        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)
        ' The Finally block closes the connection whether the procedure succeeds, raises a
        ' SqlException, or the conversion of the return code fails. Any such exception still
        ' reaches the caller.
        Try
            ' ExecuteNonQuery is enough because only the return code is read; its rows-affected
            ' result is discarded.
            DbCommand.ExecuteNonQuery()

            ' CShort narrows the Int32 return code to Short, which then widens back to the Integer
            ' result. A return of 7 comes back as 7, but a return outside -32768..32767, such as
            ' 40000, raises OverflowException, and the Finally below still closes the connection.
            NuevaIncidencia = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds a shipping address for Cliente by calling dbo.gestion_NuevoDireccionEnvioCliente, keyed
    ''' by Cliente and Nli, and returns the procedure's return code after the same CShort narrowing.
    ''' </summary>
    Public Function NuevoDireccionEnvioClienteL(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal direccion As String, ByVal cpostal As String, ByVal poblacion As String, ByVal provincia As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal pais As String) As Integer
        ' Crear nueva direccion de envio cliente en las lineas del cliente

        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter
        Dim pidcliente As SqlParameter
        Dim pnli As SqlParameter
        Dim pdireccion As SqlParameter
        Dim ppoblacion As SqlParameter
        Dim pprovincia As SqlParameter
        Dim pcpostal As SqlParameter
        Dim ptelefono As SqlParameter
        Dim pcontacto As SqlParameter
        Dim pfax As SqlParameter
        Dim ppais As SqlParameter

        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevoDireccionEnvioCliente"
        DbCommand.CommandType = CommandType.StoredProcedure

        ' Both @idcliente and @Nli are declared decimal while the arguments are Integer, so each
        ' whole value is sent unchanged.
        pidcliente = New SqlParameter("@idcliente", SqlDbType.Decimal)
        pidcliente.Value = Cliente
        DbCommand.Parameters.Add(pidcliente)
        pnli = New SqlParameter("@Nli", SqlDbType.Decimal)
        pnli.Value = Nli
        DbCommand.Parameters.Add(pnli)
        ' The address, postal code, contact and phone parameters are added in a different order
        ' from the method's arguments. Binding by name still puts each value on the parameter of
        ' the same name.
        pdireccion = New SqlParameter("@direccion", SqlDbType.NVarChar)
        pdireccion.Value = direccion
        DbCommand.Parameters.Add(pdireccion)
        ppoblacion = New SqlParameter("@poblacion", SqlDbType.NVarChar)
        ppoblacion.Value = poblacion
        DbCommand.Parameters.Add(ppoblacion)
        pprovincia = New SqlParameter("@provincia", SqlDbType.NVarChar)
        pprovincia.Value = provincia
        DbCommand.Parameters.Add(pprovincia)
        pcpostal = New SqlParameter("@cpostal", SqlDbType.NVarChar)
        pcpostal.Value = cpostal
        DbCommand.Parameters.Add(pcpostal)
        ptelefono = New SqlParameter("@telefono", SqlDbType.NVarChar)
        ptelefono.Value = telefono
        DbCommand.Parameters.Add(ptelefono)
        pcontacto = New SqlParameter("@contacto", SqlDbType.NVarChar)
        pcontacto.Value = contacto
        DbCommand.Parameters.Add(pcontacto)
        pfax = New SqlParameter("@fax", SqlDbType.NVarChar)
        pfax.Value = fax
        DbCommand.Parameters.Add(pfax)
        ppais = New SqlParameter("@pais", SqlDbType.NVarChar)
        ppais.Value = pais
        DbCommand.Parameters.Add(ppais)
        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)
        Try
            DbCommand.ExecuteNonQuery()
            ' The return code must fit in -32768..32767, or CShort raises OverflowException before
            ' the connection is closed in Finally.
            NuevoDireccionEnvioClienteL = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Records a commercial management entry by calling dbo.gestion_NuevoGestionAgente. It passes a
    ''' document key (ejercicio, centro, serie, numero, nli), the customer, a dfecha/hfecha pair,
    ''' contact and status fields, the user, the next visit and two agent ids, and returns the
    ''' procedure's return code.
    ''' </summary>
    Public Function NuevoGestionComercia(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal fecha As Date, ByVal nli As Integer, ByVal idcliente As Integer, ByVal dfecha As Date, ByVal hfecha As Date, ByVal observaciones As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal email As String, ByVal web As String, ByVal estado As Integer, ByVal gestion As String, ByVal fpago As Integer, ByVal catalogo As Boolean, ByVal idusuario As Integer, ByVal proximavisita As Date, ByVal idarticulo As String, ByVal idagente As Integer, ByVal idagente2 As Integer) As Integer
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter
        Dim pejercicio As SqlParameter
        Dim pcentro As SqlParameter
        Dim pserie As SqlParameter
        Dim pnumeroalbaran As SqlParameter
        Dim pfecha As SqlParameter
        Dim pnli As SqlParameter
        Dim pidcliente As SqlParameter
        Dim pdfecha As SqlParameter
        Dim phfecha As SqlParameter
        Dim pobservaciones As SqlParameter
        Dim pcontacto As SqlParameter
        Dim ptelefono As SqlParameter
        Dim pfax As SqlParameter
        Dim pemail As SqlParameter
        Dim pweb As SqlParameter
        Dim pestado As SqlParameter
        Dim pgestion As SqlParameter
        Dim pfpago As SqlParameter
        Dim pcatalogo As SqlParameter
        Dim pidusuario As SqlParameter
        Dim pproximavisita As SqlParameter
        Dim pidarticulo As SqlParameter
        Dim pidagente As SqlParameter
        Dim pidagente2 As SqlParameter
        DbCommand.Connection = DbConnection
        ' The procedure called is dbo.gestion_NuevoGestionAgente, so every parameter name below
        ' must match that procedure's declaration.
        DbCommand.CommandText = "dbo.gestion_NuevoGestionAgente"
        DbCommand.CommandType = CommandType.StoredProcedure
        'Parametro que recibe un valor
        pejercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        pejercicio.Value = ejercicio
        DbCommand.Parameters.Add(pejercicio)
        pcentro = New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        DbCommand.Parameters.Add(pcentro)
        pserie = New SqlParameter("@serie", SqlDbType.Char)
        pserie.Value = serie
        DbCommand.Parameters.Add(pserie)
        ' @numero is declared decimal here, while NuevaIncidencia declares its @numero as int.
        ' Each must match what its own procedure expects.
        pnumeroalbaran = New SqlParameter("@numero", SqlDbType.Decimal)
        pnumeroalbaran.Value = numero
        DbCommand.Parameters.Add(pnumeroalbaran)
        pfecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        pfecha.Value = fecha
        DbCommand.Parameters.Add(pfecha)
        pnli = New SqlParameter("@Nli", SqlDbType.Decimal)
        pnli.Value = nli
        DbCommand.Parameters.Add(pnli)
        pidcliente = New SqlParameter("@idcliente", SqlDbType.Decimal)
        pidcliente.Value = idcliente
        DbCommand.Parameters.Add(pidcliente)
        ' dfecha, hfecha and proximavisita below are all sent as datetime, so each must lie inside
        ' SQL Server's datetime range or the call fails.
        pdfecha = New SqlParameter("@dfecha", SqlDbType.DateTime)
        pdfecha.Value = dfecha
        DbCommand.Parameters.Add(pdfecha)
        phfecha = New SqlParameter("@hfecha", SqlDbType.DateTime)
        phfecha.Value = hfecha
        DbCommand.Parameters.Add(phfecha)
        pobservaciones = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pobservaciones.Value = observaciones
        DbCommand.Parameters.Add(pobservaciones)
        pcontacto = New SqlParameter("@contacto", SqlDbType.NVarChar)
        pcontacto.Value = contacto
        DbCommand.Parameters.Add(pcontacto)
        ptelefono = New SqlParameter("@telefono", SqlDbType.NVarChar)
        ptelefono.Value = telefono
        DbCommand.Parameters.Add(ptelefono)
        pfax = New SqlParameter("@fax", SqlDbType.NVarChar)
        pfax.Value = fax
        DbCommand.Parameters.Add(pfax)
        pemail = New SqlParameter("@email", SqlDbType.NVarChar)
        pemail.Value = email
        DbCommand.Parameters.Add(pemail)
        pweb = New SqlParameter("@web", SqlDbType.NVarChar)
        pweb.Value = web
        DbCommand.Parameters.Add(pweb)
        pestado = New SqlParameter("@estado", SqlDbType.Int)
        pestado.Value = estado
        DbCommand.Parameters.Add(pestado)
        pgestion = New SqlParameter("@gestion", SqlDbType.NVarChar)
        pgestion.Value = gestion
        DbCommand.Parameters.Add(pgestion)
        pfpago = New SqlParameter("@fpago", SqlDbType.Int)
        pfpago.Value = fpago
        DbCommand.Parameters.Add(pfpago)
        ' catalogo maps to bit: True is sent as 1 and False as 0.
        pcatalogo = New SqlParameter("@catalogo", SqlDbType.Bit)
        pcatalogo.Value = catalogo
        DbCommand.Parameters.Add(pcatalogo)
        pidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        pidusuario.Value = idusuario
        DbCommand.Parameters.Add(pidusuario)
        pproximavisita = New SqlParameter("@proximavisita", SqlDbType.DateTime)
        pproximavisita.Value = proximavisita
        DbCommand.Parameters.Add(pproximavisita)
        ' @idarticulo is sent as NVarChar text, unlike the integer ids around it, so article codes
        ' pass through as strings.
        pidarticulo = New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        pidarticulo.Value = idarticulo
        DbCommand.Parameters.Add(pidarticulo)
        pidagente = New SqlParameter("@idagente", SqlDbType.Int)
        pidagente.Value = idagente
        DbCommand.Parameters.Add(pidagente)
        ' Both agent ids are always sent. The method has no way to leave out the second one, so
        ' the caller must always supply an integer for it.
        pidagente2 = New SqlParameter("@idagente2", SqlDbType.Int)
        pidagente2.Value = idagente2
        DbCommand.Parameters.Add(pidagente2)
        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)
        Try
            DbCommand.ExecuteNonQuery()
            ' The same CShort narrowing applies: a return code outside the Short range raises
            ' OverflowException.
            NuevoGestionComercia = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try
    End Function
    Public Function NuevoKitL(ByVal CadenaConexion As String, ByVal Idarticulo As String, ByVal articulo As String, ByVal descripcion As String, ByVal codbarras As String, ByVal cantidad As Double, ByVal pcoste As Double, ByVal margen As Double, ByVal iva As Integer, ByVal pvp As Double) As Integer
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter
        Dim pidarticulo As SqlParameter
        Dim particulo As SqlParameter
        Dim pdescripcion As SqlParameter
        Dim pcodbarras As SqlParameter
        Dim pcantidad As SqlParameter
        Dim ppcoste As SqlParameter
        Dim pmargen As SqlParameter
        Dim piva As SqlParameter
        Dim ppvp As SqlParameter
        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevoKit"
        DbCommand.CommandType = CommandType.StoredProcedure
        'Parametro que recibe un valor
        pidarticulo = New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        pidarticulo.Value = Idarticulo
        DbCommand.Parameters.Add(pidarticulo)
        particulo = New SqlParameter("@codarticulo", SqlDbType.NVarChar)
        particulo.Value = articulo
        DbCommand.Parameters.Add(particulo)
        ' descripcion and codbarras are sent as Char rather than NVarChar, that is, as non-Unicode
        ' text sized from the string passed in.
        pdescripcion = New SqlParameter("@descripcion", SqlDbType.Char)
        pdescripcion.Value = descripcion
        DbCommand.Parameters.Add(pdescripcion)
        pcodbarras = New SqlParameter("@codbarras", SqlDbType.Char)
        pcodbarras.Value = codbarras
        DbCommand.Parameters.Add(pcodbarras)
        pcantidad = New SqlParameter("@cantidad", SqlDbType.Float)
        pcantidad.Value = cantidad
        DbCommand.Parameters.Add(pcantidad)
        ' pcoste and pvp travel as money, while cantidad and margen travel as float. pvp is sent
        ' exactly as given; this method does not derive it from pcoste and margen.
        ppcoste = New SqlParameter("@pcoste", SqlDbType.Money)
        ppcoste.Value = pcoste
        DbCommand.Parameters.Add(ppcoste)
        pmargen = New SqlParameter("@margen", SqlDbType.Float)
        pmargen.Value = margen
        DbCommand.Parameters.Add(pmargen)
        ' iva is passed as an int, as given by the caller.
        piva = New SqlParameter("@iva", SqlDbType.Int)
        piva.Value = iva
        DbCommand.Parameters.Add(piva)
        ppvp = New SqlParameter("@pvp", SqlDbType.Money)
        ppvp.Value = pvp
        DbCommand.Parameters.Add(ppvp)
        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)
        Try
            DbCommand.ExecuteNonQuery()
            NuevoKitL = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try
    End Function
    Public Function NuevoKitmodeloL(ByVal CadenaConexion As String, ByVal modelo As Integer, ByVal nli As Integer, ByVal articulo As String, ByVal descripcion As String, ByVal codbarras As String, ByVal cantidad As Double, ByVal pcoste As Double, ByVal margen As Double, ByVal iva As Integer, ByVal pvp As Double) As Integer
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter
        Dim pmodelo As SqlParameter
        Dim pnli As SqlParameter
        Dim pidarticulo As SqlParameter
        Dim pdescripcion As SqlParameter
        Dim pcodbarras As SqlParameter
        Dim pcantidad As SqlParameter
        Dim ppcoste As SqlParameter
        Dim pmargen As SqlParameter
        Dim piva As SqlParameter
        Dim ppvp As SqlParameter
        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevoKitModelo"
        DbCommand.CommandType = CommandType.StoredProcedure
        'Parametro que recibe un valor
        pmodelo = New SqlParameter("@modelo", SqlDbType.Int)
        pmodelo.Value = modelo
        DbCommand.Parameters.Add(pmodelo)
        ' @nli is int here, while NuevoDireccionEnvioClienteL and NuevoGestionComercia send their
        ' @Nli as decimal.
        pnli = New SqlParameter("@nli", SqlDbType.Int)
        pnli.Value = nli
        DbCommand.Parameters.Add(pnli)
        pidarticulo = New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        pidarticulo.Value = articulo
        DbCommand.Parameters.Add(pidarticulo)
        pdescripcion = New SqlParameter("@descripcion", SqlDbType.Char)
        pdescripcion.Value = descripcion
        DbCommand.Parameters.Add(pdescripcion)
        pcodbarras = New SqlParameter("@codbarras", SqlDbType.Char)
        pcodbarras.Value = codbarras
        DbCommand.Parameters.Add(pcodbarras)
        pcantidad = New SqlParameter("@cantidad", SqlDbType.Float)
        pcantidad.Value = cantidad
        DbCommand.Parameters.Add(pcantidad)
        ppcoste = New SqlParameter("@pcoste", SqlDbType.Money)
        ppcoste.Value = pcoste
        DbCommand.Parameters.Add(ppcoste)
        pmargen = New SqlParameter("@margen", SqlDbType.Float)
        pmargen.Value = margen
        DbCommand.Parameters.Add(pmargen)
        piva = New SqlParameter("@iva", SqlDbType.Int)
        piva.Value = iva
        DbCommand.Parameters.Add(piva)
        ppvp = New SqlParameter("@pvp", SqlDbType.Money)
        ppvp.Value = pvp
        DbCommand.Parameters.Add(ppvp)
        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)
        Try
            DbCommand.ExecuteNonQuery()
            ' As in the other functions, a return code outside -32768..32767 makes CShort raise
            ' OverflowException.
            NuevoKitmodeloL = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Adds a cargo entry by calling dbo.gestion_NuevoCargo with family, iva and tipoiva, quantity,
    ''' discount dto, cost, pvp, margin and line number nli, and returns the procedure's return
    ''' code. pvp is not computed from coste or margen here.
    ''' </summary>
    Public Function NuevoCargoL(ByVal CadenaConexion As String, ByVal cargo As Integer, ByVal descripcion As String, ByVal familia As Integer, ByVal iva As Integer, ByVal tipoiva As Integer, ByVal cantidad As Double, ByVal dto As Double, ByVal coste As Double, ByVal pvp As Double, ByVal margen As Double, ByVal nli As Integer) As Integer
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter

        Dim pcargo As SqlParameter
        Dim pdescripcion As SqlParameter
        Dim pfamilia As SqlParameter
        Dim piva As SqlParameter
        Dim ptipoiva As SqlParameter
        Dim pcantidad As SqlParameter
        Dim pdto As SqlParameter
        Dim pcoste As SqlParameter
        Dim ppvp As SqlParameter
        Dim pmargen As SqlParameter
        Dim pnli As SqlParameter
        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevoCargo"
        DbCommand.CommandType = CommandType.StoredProcedure

        'Parametro que recibe un valor
        pcargo = New SqlParameter("@idcargo", SqlDbType.Int)
        pcargo.Value = cargo
        DbCommand.Parameters.Add(pcargo)

        pdescripcion = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        pdescripcion.Value = descripcion
        DbCommand.Parameters.Add(pdescripcion)

        pfamilia = New SqlParameter("@idfamilia", SqlDbType.Int)
        pfamilia.Value = familia
        DbCommand.Parameters.Add(pfamilia)

        piva = New SqlParameter("@iva", SqlDbType.Int)
        piva.Value = iva
        DbCommand.Parameters.Add(piva)

        ptipoiva = New SqlParameter("@tipoiva", SqlDbType.Int)
        ptipoiva.Value = tipoiva
        DbCommand.Parameters.Add(ptipoiva)

        pcantidad = New SqlParameter("@cantidad", SqlDbType.Float)
        pcantidad.Value = cantidad
        DbCommand.Parameters.Add(pcantidad)

        ' dto is sent as float, as given, with no range check on this side.
        pdto = New SqlParameter("@dto", SqlDbType.Float)
        pdto.Value = dto
        DbCommand.Parameters.Add(pdto)

        pcoste = New SqlParameter("@coste", SqlDbType.Money)
        pcoste.Value = coste
        DbCommand.Parameters.Add(pcoste)

        ppvp = New SqlParameter("@pvp", SqlDbType.Money)
        ppvp.Value = pvp
        DbCommand.Parameters.Add(ppvp)

        ' The margen argument is bound to the parameter named @margenc, so the procedure must
        ' declare exactly that name.
        pmargen = New SqlParameter("@margenc", SqlDbType.Float)
        pmargen.Value = margen
        DbCommand.Parameters.Add(pmargen)

        pnli = New SqlParameter("@nli", SqlDbType.Int)
        pnli.Value = nli
        DbCommand.Parameters.Add(pnli)

        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)

        Try
            DbCommand.ExecuteNonQuery()


            ' The return code goes through CShort, so it must fit in the Short range.
            NuevoCargoL = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            DbConnection.Close()
        End Try

    End Function
    ''' <summary>
    ''' Adds an escandallo entry for modelo at position nli by calling
    ''' dbo.gestion_NuevoEscandalloModelo, with quantity, grosor, alto, ancho, placa, color and
    ''' description, and returns the procedure's return code.
    ''' </summary>
    Public Function NuevoEscandalloModeloL(ByVal CadenaConexion As String, ByVal modelo As Integer, ByVal nli As Integer, ByVal cantidad As Double, ByVal grosor As Integer, ByVal alto As Double, ByVal ancho As Double, ByVal placa As Integer, ByVal color As Integer, ByVal descripcion As String) As Integer
        Dim DbConnection As New SqlConnection(CadenaConexion)

        ' On a failed Open, the message is shown and the same exception is then passed on to the
        ' caller.
        Try
            If (DbConnection.State <> ConnectionState.Open) Then
                DbConnection.Open()
            End If

        Catch ex As SqlException

            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim DbCommand As New SqlCommand
        Dim RETURN_VALUE As SqlParameter
        Dim pmodelo As SqlParameter
        Dim pnli As SqlParameter
        Dim pcantidad As SqlParameter
        Dim pgrosor As SqlParameter
        Dim palto As SqlParameter
        Dim pancho As SqlParameter
        Dim pplaca As SqlParameter
        Dim pcolor As SqlParameter
        Dim pdescripcion As SqlParameter

        DbCommand.Connection = DbConnection
        DbCommand.CommandText = "dbo.gestion_NuevoEscandalloModelo"
        DbCommand.CommandType = CommandType.StoredProcedure

        'Parametro que recibe un valor
        pmodelo = New SqlParameter("@modelo", SqlDbType.Int)
        pmodelo.Value = modelo
        DbCommand.Parameters.Add(pmodelo)

        pnli = New SqlParameter("@nli", SqlDbType.Int)
        pnli.Value = nli
        DbCommand.Parameters.Add(pnli)

        pcantidad = New SqlParameter("@cantidad", SqlDbType.Float)
        pcantidad.Value = cantidad
        DbCommand.Parameters.Add(pcantidad)

        ' grosor is an Integer argument but is declared float, so 18, for example, reaches the
        ' procedure as 18.0. alto and ancho are Doubles and are also sent as float.
        pgrosor = New SqlParameter("@grosor", SqlDbType.Float)
        pgrosor.Value = grosor
        DbCommand.Parameters.Add(pgrosor)

        palto = New SqlParameter("@alto", SqlDbType.Float)
        palto.Value = alto
        DbCommand.Parameters.Add(palto)

        pancho = New SqlParameter("@ancho", SqlDbType.Float)
        pancho.Value = ancho
        DbCommand.Parameters.Add(pancho)

        pplaca = New SqlParameter("@placa", SqlDbType.Int)
        pplaca.Value = placa
        DbCommand.Parameters.Add(pplaca)

        pcolor = New SqlParameter("@color", SqlDbType.Int)
        pcolor.Value = color
        DbCommand.Parameters.Add(pcolor)

        pdescripcion = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        pdescripcion.Value = descripcion
        DbCommand.Parameters.Add(pdescripcion)


        RETURN_VALUE = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        DbCommand.Parameters.Add(RETURN_VALUE)

        Try
            DbCommand.ExecuteNonQuery()

            ' CShort raises OverflowException for a return code outside -32768..32767. The Finally
            ' below still runs.
            NuevoEscandalloModeloL = CShort(DbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing here releases the connection opened at the start of the function, on both
            ' success and failure.
            DbConnection.Close()
        End Try

    End Function

End Class
End Namespace
