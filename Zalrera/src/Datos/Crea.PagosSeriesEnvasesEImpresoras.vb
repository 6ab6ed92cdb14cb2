' Each method adds one record by calling a SQL Server stored procedure: dbo.gestion_NuevoPago,
' gestion_NuevoNSerie, gestion_NuevoEnvase, gestion_NuevoImpresora, gestion_NuevoPais or
' conta_NuevoM130. Every method follows the same path. It opens a new connection from the given
' connection string and builds a StoredProcedure command. It adds one typed input parameter per
' value, plus a ReturnValue parameter, then runs ExecuteNonQuery and returns the procedure's
' integer status. The methods share no state, so they can be called in any order: each call owns
' its connection and closes it in a Finally block. An error while opening shows a message box and
' is rethrown, and errors during execution reach the caller after the connection is closed.
Namespace Datos
Partial Public Class Crea
#Region "Pagos/Cobros"
    ''' <summary>
    ''' Sends all 24 arguments except Gastos's position in the list to dbo.gestion_NuevoPago, adding
    ''' one more parameter that no argument controls. It returns the procedure's status as an
    ''' Integer. Every value-type argument is sent as given, so a zero reaches the procedure as 0
    ''' and never as NULL. Nothing here checks ranges, signs or whether the document fields agree
    ''' with each other; any such rule lives in the procedure.
    ''' </summary>
    Public Function NuevoPago(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Cliente As Integer, ByVal Banco As Integer, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Femision As Date, ByVal Fvto As Date, ByVal Tipo As Integer, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal FP As Integer, ByVal Remesa As Integer, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Integer, ByVal Ejerciciodoc As Integer, ByVal Centrodoc As Integer, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        ' The connection belongs to this call alone. It is created here and closed in the Finally
        ' block below, so no other method's connection is reused or affected.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        ' A new connection always starts Closed, so this check always leads to Open. An
        ' SqlException from Open is shown in a message box and then rethrown, so the method
        ' does not carry on to ExecuteNonQuery without an open connection.
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        ' With CommandType.StoredProcedure, CommandText is the procedure name and SqlClient passes
        ' each parameter by its name. A renamed procedure or parameter fails at ExecuteNonQuery,
        ' not at compile time.
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.gestion_NuevoPago"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        comannd.Parameters.Add(paramEjercicio)
        Dim paramCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        paramCentro.Value = Centro
        comannd.Parameters.Add(paramCentro)
        ' No Size is given for this Char parameter, so SqlClient sizes it from the value's length
        ' when the command runs. If Serie is Nothing, the parameter carries no value rather than
        ' DBNull.Value. The procedure's default then applies, or the call fails if the procedure
        ' has none.
        Dim paramSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        comannd.Parameters.Add(paramSerie)
        Dim paramNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        paramNumero.Value = Numero
        comannd.Parameters.Add(paramNumero)
        ' The Cliente argument fills @Idproveedor unchanged. When changing either side, go by the
        ' parameter name string, not the argument name.
        Dim paramIdProveedor As New SqlClient.SqlParameter("@Idproveedor", SqlDbType.Int)
        paramIdProveedor.Value = Cliente
        comannd.Parameters.Add(paramIdProveedor)
        Dim paramIdBanco As New SqlClient.SqlParameter("@Idbanco", SqlDbType.Int)
        paramIdBanco.Value = Banco
        comannd.Parameters.Add(paramIdBanco)
        ' Money keeps four decimal places, so digits of the Double beyond the fourth decimal do
        ' not reach the procedure; 10.25 arrives as 10.2500. The same holds for @Impcobrado and
        ' @Gastos.
        Dim paramcc As New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        paramcc.Value = importe
        comannd.Parameters.Add(paramcc)
        Dim paramImpCobrado As New SqlClient.SqlParameter("@Impcobrado", SqlDbType.Money)
        paramImpCobrado.Value = Impcobrado
        comannd.Parameters.Add(paramImpCobrado)
        ' An uninitialised Date (Date.MinValue) is outside the SqlDbType.DateTime range. It makes
        ' ExecuteNonQuery throw, after which the Finally block still closes the connection.
        ' Because Date is a value type, a caller cannot send NULL for either date here.
        Dim paramfechaemision As New SqlClient.SqlParameter("@Femision", SqlDbType.DateTime)
        paramfechaemision.Value = Femision
        comannd.Parameters.Add(paramfechaemision)
        Dim paramfechacierre As New SqlClient.SqlParameter("@Fvto", SqlDbType.DateTime)
        paramfechacierre.Value = Fvto
        comannd.Parameters.Add(paramfechacierre)
        Dim paramTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        paramTipo.Value = Tipo
        comannd.Parameters.Add(paramTipo)
        Dim paramConcepto As New SqlClient.SqlParameter("@Concepto", SqlDbType.Char)
        paramConcepto.Value = Concepto
        comannd.Parameters.Add(paramConcepto)
        ' Bit sends True as 1 and False as 0.
        Dim paramCobrado As New SqlClient.SqlParameter("@Cobrado", SqlDbType.Bit)
        paramCobrado.Value = Cobrado
        comannd.Parameters.Add(paramCobrado)
        Dim paramFP As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        paramFP.Value = FP
        comannd.Parameters.Add(paramFP)
        Dim paramRemesa As New SqlClient.SqlParameter("@Remesa", SqlDbType.Int)
        paramRemesa.Value = Remesa
        comannd.Parameters.Add(paramRemesa)
        Dim paramCheque As New SqlClient.SqlParameter("@Numerocheque", SqlDbType.Char)
        paramCheque.Value = Cheque
        comannd.Parameters.Add(paramCheque)
        Dim paramcb As New SqlClient.SqlParameter("@Cta", SqlDbType.Char)
        paramcb.Value = Cta
        comannd.Parameters.Add(paramcb)
        ' @Gastos is added after @Cta even though Gastos comes earlier in the signature. Because
        ' parameters bind by name, the order of the Add calls does not matter, but each name must
        ' match the procedure's parameter exactly.
        Dim paramGastos As New SqlClient.SqlParameter("@Gastos", SqlDbType.Money)
        paramGastos.Value = Gastos
        comannd.Parameters.Add(paramGastos)
        ' @Documento is not taken from any argument. Every call sends the same fixed value, so a
        ' caller of NuevoPago cannot set it.
        Dim paramdocumento As New SqlClient.SqlParameter("@Documento", SqlDbType.NVarChar)
        paramdocumento.Value = ""
        comannd.Parameters.Add(paramdocumento)
        ' Nli and the four document fields after it are passed straight through with no check that
        ' they refer to an existing document.
        Dim paramnli As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        paramnli.Value = Nli
        comannd.Parameters.Add(paramnli)
        Dim paramEjerciciodoc As New SqlClient.SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        paramEjerciciodoc.Value = Ejerciciodoc
        comannd.Parameters.Add(paramEjerciciodoc)
        Dim paramCentrodoc As New SqlClient.SqlParameter("@Centrodoc", SqlDbType.Int)
        paramCentrodoc.Value = Centrodoc
        comannd.Parameters.Add(paramCentrodoc)
        Dim paramSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        paramSeriedoc.Value = Seriedoc
        comannd.Parameters.Add(paramSeriedoc)
        Dim paramNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Int)
        paramNumerodoc.Value = numerodoc
        comannd.Parameters.Add(paramNumerodoc)
        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        ' This Try covers only execution and reading the status. The connection was opened outside
        ' it, so Finally has an open connection to close.
        Try
            comannd.ExecuteNonQuery()
            ' CInt keeps the procedure's Integer return status whole for the caller. A procedure
            ' that ends without an explicit RETURN gives 0.
            NuevoPago = CInt(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether or not ExecuteNonQuery or the conversion above throws.
            Conexion.Close()
        End Try
    End Function
#End Region

#Region "NSerie"
    ''' <summary>
    ''' Calls dbo.gestion_NuevoNSerie with 34 values, using the same open, build, execute and close
    ''' sequence as NuevoPago. It returns the status narrowed to Int16 and then widened back to
    ''' Integer. Each series/number pair (ticket, albaran, factura, rma) is sent separately, with no
    ''' check here that they agree.
    ''' </summary>
    Public Function NuevoNSerie(ByVal CadenaConexion As String, ByVal nserie As String, ByVal articulo As String, ByVal idmarca As Integer, ByVal idmodelo As Int16, ByVal idcolor As Int16, ByVal ejerciciodoc As Int16, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer, ByVal tipodoc As Integer, ByVal documento As String, ByVal fecrecepcion As Date, ByVal fecdocumento As Date, ByVal garantiaprov As String, ByVal proveedor As Integer, ByVal fecsalidaprov As Date, ByVal agenciaenvioprov As Integer, ByVal observaciones As String, ByVal garantiacli As String, ByVal Cliente As Integer, ByVal serieticket As String, ByVal numeroticket As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer, ByVal accesorios As String, ByVal serierma As String, ByVal numerorma As Integer, ByVal documentorma As String, ByVal idagenciaenvio As Integer, ByVal fecenviorma As Date, ByVal estadorma As Integer, ByVal nli As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.gestion_NuevoNSerie"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramnserie As New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        paramnserie.Value = nserie
        comannd.Parameters.Add(paramnserie)
        Dim paramarticulo As New SqlClient.SqlParameter("@articulo", SqlDbType.NVarChar)
        paramarticulo.Value = articulo
        comannd.Parameters.Add(paramarticulo)

        Dim paramidmarca As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        paramidmarca.Value = idmarca
        comannd.Parameters.Add(paramidmarca)

        ' idmodelo is an Int16 sent as Int. This widening always fits, so 32767 arrives as 32767.
        ' The Int16 argument type is what limits callers to that range, and the same holds for
        ' idcolor.
        Dim paramidmodelo As New SqlClient.SqlParameter("@idmodelo", SqlDbType.Int)
        paramidmodelo.Value = idmodelo
        comannd.Parameters.Add(paramidmodelo)

        Dim paramidcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        paramidcolor.Value = idcolor
        comannd.Parameters.Add(paramidcolor)

        ' ejerciciodoc travels as @ejerdoc, a different name from the argument. Because binding is
        ' by name, this string must match the procedure exactly.
        Dim paramejerciciodoc As New SqlClient.SqlParameter("@ejerdoc", SqlDbType.Int)
        paramejerciciodoc.Value = ejerciciodoc
        comannd.Parameters.Add(paramejerciciodoc)

        Dim paramcentrodoc As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        paramcentrodoc.Value = centrodoc
        comannd.Parameters.Add(paramcentrodoc)
        Dim paramseriedoc As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        paramseriedoc.Value = seriedoc
        comannd.Parameters.Add(paramseriedoc)

        Dim paramnumerodoc As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Int)
        paramnumerodoc.Value = numerodoc
        comannd.Parameters.Add(paramnumerodoc)
        Dim paramtipodoc As New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        paramtipodoc.Value = tipodoc
        comannd.Parameters.Add(paramtipodoc)

        Dim paramdocumento As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        paramdocumento.Value = documento
        comannd.Parameters.Add(paramdocumento)
        ' All four DateTime values here (@fecrecepcion, @fecdocumento, @fecsalidaprov and
        ' @fecenviorma) must lie inside the SQL DateTime range even when the step they describe
        ' has not happened. A Date argument cannot carry NULL.
        Dim paramfecrecepcion As New SqlClient.SqlParameter("@fecrecepcion", SqlDbType.DateTime)
        paramfecrecepcion.Value = fecrecepcion
        comannd.Parameters.Add(paramfecrecepcion)

        Dim paramfecdocumento As New SqlClient.SqlParameter("@fecdocumento", SqlDbType.DateTime)
        paramfecdocumento.Value = fecdocumento
        comannd.Parameters.Add(paramfecdocumento)
        Dim paramgarantiaprov As New SqlClient.SqlParameter("@garantiaprov", SqlDbType.NVarChar)
        paramgarantiaprov.Value = garantiaprov
        comannd.Parameters.Add(paramgarantiaprov)

        Dim paramproveedor As New SqlClient.SqlParameter("@proveedor", SqlDbType.Int)
        paramproveedor.Value = proveedor
        comannd.Parameters.Add(paramproveedor)

        Dim paramfecsalidaprov As New SqlClient.SqlParameter("@fecsalidaprov", SqlDbType.DateTime)
        paramfecsalidaprov.Value = fecsalidaprov
        comannd.Parameters.Add(paramfecsalidaprov)
        Dim paramagenciaenvioprov As New SqlClient.SqlParameter("@agenciaenvioprov", SqlDbType.Int)
        paramagenciaenvioprov.Value = agenciaenvioprov
        comannd.Parameters.Add(paramagenciaenvioprov)

        Dim paramobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramobservaciones.Value = observaciones
        comannd.Parameters.Add(paramobservaciones)

        Dim paramgarantiacli As New SqlClient.SqlParameter("@garantiacli", SqlDbType.NVarChar)
        paramgarantiacli.Value = garantiacli
        comannd.Parameters.Add(paramgarantiacli)
        ' The Cliente argument goes to @cliente. This differs from NuevoPago, where a value named
        ' Cliente fills @Idproveedor.
        Dim paramCliente As New SqlClient.SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = Cliente
        comannd.Parameters.Add(paramCliente)

        ' The ticket, albaran, factura and rma references each come as a Char series with an Int
        ' number. An unused reference is still sent, as whatever series string and number the
        ' caller passes.
        Dim paramserieticket As New SqlClient.SqlParameter("@serieticket", SqlDbType.Char)
        paramserieticket.Value = serieticket
        comannd.Parameters.Add(paramserieticket)
        Dim paramnumeroticket As New SqlClient.SqlParameter("@numeroticket", SqlDbType.Int)
        paramnumeroticket.Value = numeroticket
        comannd.Parameters.Add(paramnumeroticket)

        Dim paramseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        paramseriealbaran.Value = seriealbaran
        comannd.Parameters.Add(paramseriealbaran)
        Dim paramnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Int)
        paramnumeroalbaran.Value = numeroalbaran
        comannd.Parameters.Add(paramnumeroalbaran)
        Dim paramseriefactura As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        paramseriefactura.Value = seriefactura
        comannd.Parameters.Add(paramseriefactura)
        Dim paramnumerofactura As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Int)
        paramnumerofactura.Value = numerofactura
        comannd.Parameters.Add(paramnumerofactura)
        Dim paramaccesorios As New SqlClient.SqlParameter("@accesorios", SqlDbType.NVarChar)
        paramaccesorios.Value = accesorios
        comannd.Parameters.Add(paramaccesorios)
        Dim paramserierma As New SqlClient.SqlParameter("@serierma", SqlDbType.Char)
        paramserierma.Value = serierma
        comannd.Parameters.Add(paramserierma)
        Dim paramnumerorma As New SqlClient.SqlParameter("@numerorma", SqlDbType.Int)
        paramnumerorma.Value = numerorma
        comannd.Parameters.Add(paramnumerorma)
        Dim paramdocumentorma As New SqlClient.SqlParameter("@documentorma", SqlDbType.NVarChar)
        paramdocumentorma.Value = documentorma
        comannd.Parameters.Add(paramdocumentorma)

        Dim paramidagenciaenvio As New SqlClient.SqlParameter("@idagenciaenvio", SqlDbType.Int)
        paramidagenciaenvio.Value = idagenciaenvio
        comannd.Parameters.Add(paramidagenciaenvio)

        Dim paramfecenviorma As New SqlClient.SqlParameter("@fecenviorma", SqlDbType.DateTime)
        paramfecenviorma.Value = fecenviorma
        comannd.Parameters.Add(paramfecenviorma)
        Dim paramestadorma As New SqlClient.SqlParameter("@estadorma", SqlDbType.Int)
        paramestadorma.Value = estadorma
        comannd.Parameters.Add(paramestadorma)

        ' @nli is the last input parameter. Parameters bind by name, so its place in the
        ' collection has no effect on the call.
        Dim paramnli As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        paramnli.Value = nli
        comannd.Parameters.Add(paramnli)


        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        ' If ExecuteNonQuery or the CShort conversion throws, the exception propagates and Finally
        ' still closes the connection, so no value is returned.
        Try
            comannd.ExecuteNonQuery()
            ' CShort narrows the return status to Int16: a status beyond 32767 throws here instead
            ' of being returned.
            NuevoNSerie = CShort(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
#End Region

#Region "Envase"
    ''' <summary>
    ''' Calls dbo.gestion_NuevoEnvase with ten values and returns the integer status. The open,
    ''' build, execute and close sequence is the same as in NuevoPago.
    ''' </summary>
    Public Function NuevoEnvase(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal tipo As Integer, ByVal peso As Double, ByVal observaciones As String, ByVal marca As Integer, ByVal Proveedor As Integer, ByVal pais As Integer, ByVal Unidades As Double, ByVal CBarras As String, ByVal Variedad As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.gestion_NuevoEnvase"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        paramDescripcion.Value = Descripcion
        comannd.Parameters.Add(paramDescripcion)

        Dim paramTipo As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        paramTipo.Value = tipo
        comannd.Parameters.Add(paramTipo)


        ' Float is SQL Server's 8-byte floating type, the same width as Double, so peso passes
        ' without the four-decimal limit that Money fields have.
        Dim parampeso As New SqlClient.SqlParameter("@peso", SqlDbType.Float)
        parampeso.Value = peso
        comannd.Parameters.Add(parampeso)

        Dim paramobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramobservaciones.Value = observaciones
        comannd.Parameters.Add(paramobservaciones)

        Dim paramIdmarca As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        paramIdmarca.Value = marca
        comannd.Parameters.Add(paramIdmarca)


        Dim paramIdproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Int)
        paramIdproveedor.Value = Proveedor
        comannd.Parameters.Add(paramIdproveedor)

        Dim paramIdpais As New SqlClient.SqlParameter("@idpais", SqlDbType.Int)
        paramIdpais.Value = pais
        comannd.Parameters.Add(paramIdpais)

        ' Unidades is also sent as Float, so a fractional count such as 2.5 arrives as 2.5 and is
        ' not rounded to a whole number.
        Dim paramunidades As New SqlClient.SqlParameter("@unidades", SqlDbType.Float)
        paramunidades.Value = Unidades
        comannd.Parameters.Add(paramunidades)

        ' CBarras goes as NVarChar sized from its value. A Nothing string sends no value, so the
        ' procedure's default for @codbarras applies.
        Dim paramcodbarra As New SqlClient.SqlParameter("@codbarras", SqlDbType.NVarChar)
        paramcodbarra.Value = CBarras
        comannd.Parameters.Add(paramcodbarra)


        ' Variedad is an ordinary Int and is sent even when zero, since an Integer argument cannot
        ' be Nothing.
        Dim ParamIdvariedad As New SqlClient.SqlParameter("@idvariedad", SqlDbType.Int)
        ParamIdvariedad.Value = Variedad
        comannd.Parameters.Add(ParamIdvariedad)
        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        Try
            comannd.ExecuteNonQuery()
            ' The status is the new record's id; CInt keeps it whole for the caller.
            NuevoEnvase = CInt(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
#End Region

#Region "impresora"
    ''' <summary>
    ''' Calls dbo.gestion_NuevoImpresora with seven values and returns the integer status. Apart
    ''' from the parameter list, the flow matches NuevoPago.
    ''' </summary>
    Public Function NuevoImpresora(ByVal CadenaConexion As String, ByVal tipodocumento As Integer, ByVal documento As String, ByVal impresora As String, ByVal idusuario As Integer, ByVal copias As Integer, ByVal puesto As String, ByVal seleccionar As Boolean) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.gestion_NuevoImpresora"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramtipodocumento As New SqlClient.SqlParameter("@tipodocumento", SqlDbType.Int)
        paramtipodocumento.Value = tipodocumento
        comannd.Parameters.Add(paramtipodocumento)

        Dim paramdocumento As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        paramdocumento.Value = documento
        comannd.Parameters.Add(paramdocumento)


        Dim paramimpresora As New SqlClient.SqlParameter("@impresora", SqlDbType.NVarChar)
        paramimpresora.Value = impresora
        comannd.Parameters.Add(paramimpresora)

        Dim paramidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        paramidusuario.Value = idusuario
        comannd.Parameters.Add(paramidusuario)


        ' copias is passed unchanged, so zero or negative counts reach the procedure as they are.
        Dim paramcopias As New SqlClient.SqlParameter("@copias", SqlDbType.Int)
        paramcopias.Value = copias
        comannd.Parameters.Add(paramcopias)

        Dim parampuesto As New SqlClient.SqlParameter("@puesto", SqlDbType.NVarChar)
        parampuesto.Value = puesto
        comannd.Parameters.Add(parampuesto)

        ' seleccionar is sent as Bit, with True as 1 and False as 0.
        Dim paramseleccionar As New SqlClient.SqlParameter("@seleccionar", SqlDbType.Bit)
        paramseleccionar.Value = seleccionar
        comannd.Parameters.Add(paramseleccionar)

        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        Try
            comannd.ExecuteNonQuery()
            ' The status is the new record's id; CInt keeps it whole for the caller.
            NuevoImpresora = CInt(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
#End Region

#Region "Pais"

    ''' <summary>
    ''' Calls dbo.gestion_NuevoPais with four values and returns the integer status, using the same
    ''' connection handling as the methods above.
    ''' </summary>
    Public Function NuevoPais(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal pathimagen As String, ByVal cambio As Double, ByVal simbolo As String) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.gestion_NuevoPais"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        paramDescripcion.Value = Descripcion
        comannd.Parameters.Add(paramDescripcion)

        Dim parampathimagen As New SqlClient.SqlParameter("@pathimagen", SqlDbType.NVarChar)
        parampathimagen.Value = pathimagen
        comannd.Parameters.Add(parampathimagen)

        ' cambio is sent as Money, so only four decimal places are kept; 1.1 arrives as 1.1000.
        ' This differs from the Float fields in NuevoEnvase, which keep full Double precision.
        Dim paramcambio As New SqlClient.SqlParameter("@cambio", SqlDbType.Money)
        paramcambio.Value = cambio
        comannd.Parameters.Add(paramcambio)

        Dim paramsimbolo As New SqlClient.SqlParameter("@simbolo", SqlDbType.NVarChar)
        paramsimbolo.Value = simbolo
        comannd.Parameters.Add(paramsimbolo)
        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        Try
            comannd.ExecuteNonQuery()
            ' The status is the new record's id; CInt keeps it whole for the caller.
            NuevoPais = CInt(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
#End Region

#Region "Modelo 130"
    ''' <summary>
    ''' Calls dbo.conta_NuevoM130 with 27 values: three keys (Ejercicio, centro, periodo), eighteen
    ''' Money amounts c1 to c18, and status, payment, date and flag fields. Like NuevoNSerie, it
    ''' returns the status narrowed to Int16 and then widened to Integer.
    ''' </summary>
    Public Function NuevoM130(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal periodo As Integer, ByVal c1 As Double, ByVal c2 As Double, ByVal c3 As Double, ByVal c4 As Double, ByVal c5 As Double, ByVal c6 As Double, ByVal c7 As Double, ByVal c8 As Double, ByVal c9 As Double, ByVal c10 As Double, ByVal c11 As Double, ByVal c12 As Double, ByVal c13 As Double, ByVal c14 As Double, ByVal c15 As Double, ByVal c16 As Double, ByVal c17 As Double, ByVal c18 As Double, ByVal estado As Integer, ByVal anterior As String, ByVal fpago As Integer, ByVal fecha As Date, ByVal complementaria As Boolean, ByVal resultado As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch exception As SqlClient.SqlException
            MessageBox.Show(exception.Message)
            Throw
        End Try
        Dim comannd As New SqlClient.SqlCommand
        With comannd
            .Connection = Conexion
            .CommandText = "dbo.conta_NuevoM130"
            .CommandType = CommandType.StoredProcedure
        End With
        'Parametros de entrada
        Dim paramEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        comannd.Parameters.Add(paramEjercicio)

        Dim paramcentro As New SqlClient.SqlParameter("@idcentro", SqlDbType.Int)
        paramcentro.Value = centro
        comannd.Parameters.Add(paramcentro)

        Dim paramperiodo As New SqlClient.SqlParameter("@periodo", SqlDbType.Int)
        paramperiodo.Value = periodo
        comannd.Parameters.Add(paramperiodo)

        ' Each of c1 to c18 is sent as Money, so every amount keeps four decimal places. Nothing
        ' here adds or checks the amounts against each other.
        Dim paramc1 As New SqlClient.SqlParameter("@c1", SqlDbType.Money)
        paramc1.Value = c1
        comannd.Parameters.Add(paramc1)


        Dim paramc2 As New SqlClient.SqlParameter("@c2", SqlDbType.Money)
        paramc2.Value = c2
        comannd.Parameters.Add(paramc2)


        Dim paramc3 As New SqlClient.SqlParameter("@c3", SqlDbType.Money)
        paramc3.Value = c3
        comannd.Parameters.Add(paramc3)


        Dim paramc4 As New SqlClient.SqlParameter("@c4", SqlDbType.Money)
        paramc4.Value = c4
        comannd.Parameters.Add(paramc4)


        Dim paramc5 As New SqlClient.SqlParameter("@c5", SqlDbType.Money)
        paramc5.Value = c5
        comannd.Parameters.Add(paramc5)


        Dim paramc6 As New SqlClient.SqlParameter("@c6", SqlDbType.Money)
        paramc6.Value = c6
        comannd.Parameters.Add(paramc6)
        Dim paramc7 As New SqlClient.SqlParameter("@c7", SqlDbType.Money)
        paramc7.Value = c7
        comannd.Parameters.Add(paramc7)
        Dim paramc8 As New SqlClient.SqlParameter("@c8", SqlDbType.Money)
        paramc8.Value = c8
        comannd.Parameters.Add(paramc8)
        Dim paramc9 As New SqlClient.SqlParameter("@c9", SqlDbType.Money)
        paramc9.Value = c9
        comannd.Parameters.Add(paramc9)
        Dim paramc10 As New SqlClient.SqlParameter("@c10", SqlDbType.Money)
        paramc10.Value = c10
        comannd.Parameters.Add(paramc10)
        Dim paramc11 As New SqlClient.SqlParameter("@c11", SqlDbType.Money)
        paramc11.Value = c11
        comannd.Parameters.Add(paramc11)
        Dim paramc12 As New SqlClient.SqlParameter("@c12", SqlDbType.Money)
        paramc12.Value = c12
        comannd.Parameters.Add(paramc12)
        Dim paramc13 As New SqlClient.SqlParameter("@c13", SqlDbType.Money)
        paramc13.Value = c13
        comannd.Parameters.Add(paramc13)
        Dim paramc14 As New SqlClient.SqlParameter("@c14", SqlDbType.Money)
        paramc14.Value = c14
        comannd.Parameters.Add(paramc14)
        Dim paramc15 As New SqlClient.SqlParameter("@c15", SqlDbType.Money)
        paramc15.Value = c15
        comannd.Parameters.Add(paramc15)

        Dim paramc16 As New SqlClient.SqlParameter("@c16", SqlDbType.Money)
        paramc16.Value = c16
        comannd.Parameters.Add(paramc16)
        Dim paramc17 As New SqlClient.SqlParameter("@c17", SqlDbType.Money)
        paramc17.Value = c17
        comannd.Parameters.Add(paramc17)
        Dim paramc18 As New SqlClient.SqlParameter("@c18", SqlDbType.Money)
        paramc18.Value = c18
        comannd.Parameters.Add(paramc18)
        ' paramfi carries fecha to @fecha, and the next variable, paramfecha, carries fpago to
        ' @idfpago. When editing, trust the parameter name strings, not the variable names.
        Dim paramfi As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        paramfi.Value = fecha
        comannd.Parameters.Add(paramfi)
        Dim paramfecha As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        paramfecha.Value = fpago
        comannd.Parameters.Add(paramfecha)
        ' estado fills @idestado. The arguments are added in a different order from the signature
        ' (fecha, fpago, estado, complementaria, anterior), which works only because binding is by
        ' name.
        Dim paramestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        paramestado.Value = estado
        comannd.Parameters.Add(paramestado)
        Dim paramcomplementaria As New SqlClient.SqlParameter("@complementaria", SqlDbType.Bit)
        paramcomplementaria.Value = complementaria
        comannd.Parameters.Add(paramcomplementaria)

        ' anterior is a Char sized from its value. A Nothing string sends no value, so the
        ' procedure's default for @anterior applies.
        Dim paramanterior As New SqlClient.SqlParameter("@anterior", SqlDbType.Char)
        paramanterior.Value = anterior
        comannd.Parameters.Add(paramanterior)

        ' resultado is an input value sent to the procedure. It is separate from the RETURN status
        ' read below.
        Dim paramresultado As New SqlClient.SqlParameter("@resultado", SqlDbType.Int)
        paramresultado.Value = resultado
        comannd.Parameters.Add(paramresultado)
        'Parametro de salida
        Dim paramRETURNSALIDA As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRETURNSALIDA.Direction = ParameterDirection.ReturnValue
        comannd.Parameters.Add(paramRETURNSALIDA)
        Try
            comannd.ExecuteNonQuery()
            ' CShort makes a status outside the Int16 range throw OverflowException here instead
            ' of being returned. The Finally block still closes the connection.
            NuevoM130 = CShort(comannd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
#End Region
End Class
End Namespace
