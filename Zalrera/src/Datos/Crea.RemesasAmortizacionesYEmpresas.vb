Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Adds one remittance line through dbo.gestion_NuevoRemesa2 and returns that procedure's
    ''' RETURN value. The connection is opened and closed inside this call, so each line is written
    ''' in its own round trip and is not grouped with other lines in a shared transaction.
    ''' </summary>
    Public Function NuevoRemesaL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal Nli As Integer, _
                                    ByVal Cliente As Integer, ByVal FEmision As Date, ByVal fvto As Date, ByVal FP As Integer, ByVal Banco As Integer, ByVal Cobrado As Double, _
                                    ByVal numerocheque As String, ByVal cta As String, ByVal gastos As Double, ByVal documento As String, _
                                    ByVal tipodoc As Integer, ByVal pagado As Boolean, ByVal Ejerdoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, _
                                    ByVal numerodoc As Integer) As Integer

        'añade una nueva línea de remesa

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevoRemesa2.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevoRemesa2"
        ' With StoredProcedure, SqlClient binds parameters by name, not position. The order they
        ' are added below does not matter, but each name must match the procedure's declared
        ' parameter exactly.
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.

        '@Ejercicio int,@idcentro int, @Serie nchar(10), 
        '@Numero decimal(18,2), @Nli decimal(18,2),@idcliente int, @femision datetime, @fvto  datetime,@idfpago int, 
        '@idbanco int,@impcobrado money, @numerocheque nchar(50),@cta nchar(50), @gastos money, @documento nchar(50),@tipodoc  int, @pagado bit,
        '@Ejerdoc int, @centrodoc int, @seriedoc char(10), @numerodoc int

        Dim SqlP_Ejercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        SqlP_Ejercicio.Value = Ejercicio
        SqlCm.Parameters.Add(SqlP_Ejercicio)

        Dim sqlp_centro As New SqlClient.SqlParameter("@idcentro", SqlDbType.Int)
        sqlp_centro.Value = centro
        SqlCm.Parameters.Add(sqlp_centro)


        ' No Size is given, so SqlClient takes the size from the string's length. Any padding to a
        ' fixed width is done on the server side.
        Dim SqlP_Serie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        SqlP_Serie.Value = serie
        SqlCm.Parameters.Add(SqlP_Serie)

        ' The Integer argument is sent as Decimal, and whole numbers pass unchanged: 125 arrives
        ' as 125.
        Dim SqlP_Numero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        SqlP_Numero.Value = numero
        SqlCm.Parameters.Add(SqlP_Numero)

        Dim SqlP_Nli As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        SqlP_Nli.Value = Nli
        SqlCm.Parameters.Add(SqlP_Nli)

        Dim SqlP_Cliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        SqlP_Cliente.Value = Cliente
        SqlCm.Parameters.Add(SqlP_Cliente)

        ' DateTime only holds dates from 1753 to 9999. A Date left at its default (year 1) is
        ' outside that range and makes the call throw, so callers must always pass a real date
        ' here and in @fvto.
        Dim sqlp_FEmision As New SqlClient.SqlParameter("@femision", SqlDbType.DateTime)
        sqlp_FEmision.Value = FEmision
        SqlCm.Parameters.Add(sqlp_FEmision)

        Dim SqlP_fvto As New SqlClient.SqlParameter("@fvto", SqlDbType.DateTime)
        SqlP_fvto.Value = fvto
        SqlCm.Parameters.Add(SqlP_fvto)

        Dim SqlP_fp As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        SqlP_fp.Value = FP
        SqlCm.Parameters.Add(SqlP_fp)

        Dim SqlP_Banco As New SqlClient.SqlParameter("@idbanco", SqlDbType.Int)
        SqlP_Banco.Value = Banco
        SqlCm.Parameters.Add(SqlP_Banco)

        ' The Double is sent as Money, which keeps four decimal places: 1234.5 arrives as
        ' 1234.5000.
        Dim SqlP_Cobrado As New SqlClient.SqlParameter("@impcobrado", SqlDbType.Money)
        SqlP_Cobrado.Value = Cobrado
        SqlCm.Parameters.Add(SqlP_Cobrado)

        ' If a String argument is Nothing, the parameter goes without a value and SqlClient omits
        ' it. The procedure then uses its default for it, or raises an error if it has none.
        ' DBNull.Value is what sends SQL NULL.
        Dim SqlP_numerocheque As New SqlClient.SqlParameter("@numerocheque", SqlDbType.NVarChar)
        SqlP_numerocheque.Value = numerocheque
        SqlCm.Parameters.Add(SqlP_numerocheque)

        Dim SqlP_Cta As New SqlClient.SqlParameter("@cta", SqlDbType.NVarChar)
        SqlP_Cta.Value = cta
        SqlCm.Parameters.Add(SqlP_Cta)

        Dim SqlP_gastos As New SqlClient.SqlParameter("@gastos", SqlDbType.Money)
        SqlP_gastos.Value = gastos
        SqlCm.Parameters.Add(SqlP_gastos)

        Dim SqlP_documento As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        SqlP_documento.Value = documento
        SqlCm.Parameters.Add(SqlP_documento)

        Dim SqlP_tipodoc As New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        SqlP_tipodoc.Value = tipodoc
        SqlCm.Parameters.Add(SqlP_tipodoc)

        ' Boolean maps to Bit: True is sent as 1 and False as 0.
        Dim SqlP_pagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        SqlP_pagado.Value = pagado
        SqlCm.Parameters.Add(SqlP_pagado)

        Dim SqlP_ejerdoc As New SqlClient.SqlParameter("@Ejerdoc", SqlDbType.Int)
        SqlP_ejerdoc.Value = Ejerdoc
        SqlCm.Parameters.Add(SqlP_ejerdoc)

        Dim SqlP_centrodoc As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        SqlP_centrodoc.Value = centrodoc
        SqlCm.Parameters.Add(SqlP_centrodoc)

        Dim SqlP_seriedoc As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        SqlP_seriedoc.Value = seriedoc
        SqlCm.Parameters.Add(SqlP_seriedoc)

        Dim SqlP_numerodoc As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Decimal)
        SqlP_numerodoc.Value = numerodoc
        SqlCm.Parameters.Add(SqlP_numerodoc)


        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' With Direction set to ReturnValue, this parameter receives the procedure's RETURN value
        ' whatever it is named. The lookup below uses the same "@RETURN_VALUE" string, so renaming
        ' it means changing both places. A procedure that ends without RETURN yields 0.
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        ' The RETURN value is an int and is converted to Short here. Codes must lie in
        ' -32768..32767, and a larger one raises OverflowException.
        Dim FinEntrada As Short

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        ' The Short is widened back to Integer for the caller. What each code means is decided by
        ' the procedure.
        Return FinEntrada



    End Function
    ''' <summary>
    ''' Adds a remittance header through dbo.gestion_NuevaRemesa1 and returns the procedure's RETURN
    ''' value. Parameters bind by name, as in NuevoRemesaL.
    ''' </summary>
    Public Function NuevoRemesa1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal FEmision As Date, _
                                 ByVal FVto As Date, ByVal nRecibos As Integer, ByVal descripcion As String, ByVal Banco As Integer, ByVal Importe As Double, ByVal Gastos As Double, _
                                 ByVal Contabilizar As Integer, ByVal pagado As Boolean, ByVal tiporemesa As Integer, ByVal observaciones As String, ByVal cliente As Integer, ByVal Agente As Integer) As Integer
        'añade una nueva remesa

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevaRemesa1.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevaRemesa1"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.
        '@Ejercicio int, @idcentro int, @Serie nchar(10), @femision date,@fvto date,
        '@nrecibos int, @descripcion nchar(100),@idbanco int, 
        '@importe money, @gastos money, @contabilizar int, @pagado bit,@tiporemesa int, @observaciones nvarchar(max)
        Dim SqlP_Ejercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        SqlP_Ejercicio.Value = Ejercicio
        SqlCm.Parameters.Add(SqlP_Ejercicio)

        Dim sqlp_centro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        sqlp_centro.Value = Centro
        SqlCm.Parameters.Add(sqlp_centro)


        Dim SqlP_Serie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        SqlP_Serie.Value = Serie
        SqlCm.Parameters.Add(SqlP_Serie)


        ' FEmision and FVto must both fall within the DateTime range (1753..9999). A default Date
        ' makes the call throw.
        Dim sqlp_FEmision As New SqlClient.SqlParameter("@femision", SqlDbType.DateTime)
        sqlp_FEmision.Value = FEmision
        SqlCm.Parameters.Add(sqlp_FEmision)

        Dim SqlP_fvto As New SqlClient.SqlParameter("@fvto", SqlDbType.DateTime)
        SqlP_fvto.Value = FVto
        SqlCm.Parameters.Add(SqlP_fvto)

        Dim SqlP_nrecibos As New SqlClient.SqlParameter("@nrecibos", SqlDbType.Int)
        SqlP_nrecibos.Value = nRecibos
        SqlCm.Parameters.Add(SqlP_nrecibos)

        Dim SqlP_descripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        SqlP_descripcion.Value = descripcion
        SqlCm.Parameters.Add(SqlP_descripcion)

        Dim SqlP_Banco As New SqlClient.SqlParameter("@idbanco", SqlDbType.Int)
        SqlP_Banco.Value = Banco
        SqlCm.Parameters.Add(SqlP_Banco)

        ' Importe and Gastos go as Money, which keeps four decimal places.
        Dim SqlP_Importe As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        SqlP_Importe.Value = Importe
        SqlCm.Parameters.Add(SqlP_Importe)

        Dim SqlP_gastos As New SqlClient.SqlParameter("@gastos", SqlDbType.Money)
        SqlP_gastos.Value = Gastos
        SqlCm.Parameters.Add(SqlP_gastos)

        Dim SqlP_contabilizar As New SqlClient.SqlParameter("@contabilizar", SqlDbType.Int)
        SqlP_contabilizar.Value = Contabilizar
        SqlCm.Parameters.Add(SqlP_contabilizar)

        Dim SqlP_pagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        SqlP_pagado.Value = pagado
        SqlCm.Parameters.Add(SqlP_pagado)

        Dim SqlP_tiporemesa As New SqlClient.SqlParameter("@tiporemesa", SqlDbType.Int)
        SqlP_tiporemesa.Value = tiporemesa
        SqlCm.Parameters.Add(SqlP_tiporemesa)

        ' Observaciones has no Size, so its length is taken from the value and long texts are
        ' passed whole.
        Dim SqlP_observaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        SqlP_observaciones.Value = observaciones
        SqlCm.Parameters.Add(SqlP_observaciones)


        'cliente agente
        Dim SqlP_cliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        ' The parameter list written above names only part of what is sent. @idcliente and
        ' @idagente are added here as well, and the procedure must declare them.
        SqlP_cliente.Value = cliente
        SqlCm.Parameters.Add(SqlP_cliente)

        Dim SqlP_agente As New SqlClient.SqlParameter("@idagente", SqlDbType.Int)
        SqlP_agente.Value = Agente
        SqlCm.Parameters.Add(SqlP_agente)

        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The value is available only after ExecuteNonQuery returns. The lookup below must use the
        ' same name.
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada




    End Function
    ''' <summary>
    ''' Creates a fixed asset for depreciation through dbo.conta_NuevoAmortizacion and returns the
    ''' procedure's RETURN value. All 26 values are sent on every call, and parameters bind by name.
    ''' </summary>
    Public Function NuevoAmortizacion(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal descripcion As String, ByVal cuenta As String, _
                             ByVal FCompra As Date, ByVal valorcompra As Double, ByVal proveedor As Integer, ByVal documento As String, ByVal ubicacion As String, ByVal usado As Boolean, _
                             ByVal ctadotacion As String, ByVal ctaacumulado As String, ByVal grupo As Integer, ByVal tipo As Integer, ByVal anos As Integer, ByVal coeficiente As Double, ByVal porcentajelineal As Double, _
                             ByVal fechabaja As Date, ByVal causabaja As String, ByVal fecultimaamor As Date, ByVal tipoamortizacion As Integer, _
                             ByVal porcetajeamoranual As Double, ByVal amorejerant As Double, ByVal amorejer As Double, ByVal concepto As String, _
                             ByVal cuota As Double) As Integer


        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado conta_NuevoAmortizacion.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.conta_NuevoAmortizacion"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.


        Dim SqlP_codigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        SqlP_codigo.Value = codigo
        SqlCm.Parameters.Add(SqlP_codigo)

        ' NChar with no Size takes its length from the value. The same applies to every NChar
        ' parameter in this method.
        Dim SqlP_descripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.NChar)
        SqlP_descripcion.Value = descripcion
        SqlCm.Parameters.Add(SqlP_descripcion)

        Dim SqlP_cuenta As New SqlClient.SqlParameter("@cuenta", SqlDbType.NChar)
        SqlP_cuenta.Value = cuenta
        SqlCm.Parameters.Add(SqlP_cuenta)

        Dim SqlP_Fcompra As New SqlClient.SqlParameter("@fechacompra", SqlDbType.DateTime)
        ' FCompra, fechabaja and fecultimaamor are always sent regardless of the other values.
        ' Each must be within the DateTime range (1753..9999), or the call throws.
        SqlP_Fcompra.Value = FCompra
        SqlCm.Parameters.Add(SqlP_Fcompra)

        Dim SqlP_valorcompra As New SqlClient.SqlParameter("@valorcompra", SqlDbType.Money)
        ' Money keeps four decimal places. The same applies to amorejerant, amorejer and cuota.
        SqlP_valorcompra.Value = valorcompra
        SqlCm.Parameters.Add(SqlP_valorcompra)

        Dim SqlP_proveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Int)
        SqlP_proveedor.Value = proveedor
        SqlCm.Parameters.Add(SqlP_proveedor)


        Dim SqlP_documento As New SqlClient.SqlParameter("@documento", SqlDbType.NChar)
        SqlP_documento.Value = documento
        SqlCm.Parameters.Add(SqlP_documento)

        Dim SqlP_ubicacion As New SqlClient.SqlParameter("@ubicacion", SqlDbType.NChar)
        SqlP_ubicacion.Value = ubicacion
        SqlCm.Parameters.Add(SqlP_ubicacion)

        Dim SqlP_usado As New SqlClient.SqlParameter("@usado", SqlDbType.Bit)
        ' True is sent as 1 and False as 0.
        SqlP_usado.Value = usado
        SqlCm.Parameters.Add(SqlP_usado)

        Dim SqlP_ctadotacion As New SqlClient.SqlParameter("@ctadotacion", SqlDbType.NChar)
        SqlP_ctadotacion.Value = ctadotacion
        SqlCm.Parameters.Add(SqlP_ctadotacion)

        Dim SqlP_ctaacumulado As New SqlClient.SqlParameter("@ctaacumulado", SqlDbType.NChar)
        SqlP_ctaacumulado.Value = ctaacumulado
        SqlCm.Parameters.Add(SqlP_ctaacumulado)

        Dim SqlP_grupo As New SqlClient.SqlParameter("@idgrupo", SqlDbType.Int)
        SqlP_grupo.Value = grupo
        SqlCm.Parameters.Add(SqlP_grupo)

        Dim SqlP_tipo As New SqlClient.SqlParameter("@idtipo", SqlDbType.Int)
        SqlP_tipo.Value = tipo
        SqlCm.Parameters.Add(SqlP_tipo)

        Dim SqlP_anos As New SqlClient.SqlParameter("@anos", SqlDbType.Int)
        SqlP_anos.Value = anos
        SqlCm.Parameters.Add(SqlP_anos)

        Dim SqlP_coeficiente As New SqlClient.SqlParameter("@coeficiente", SqlDbType.Float)
        ' Float is an 8-byte floating value, the same width as Double, so coeficiente and both
        ' percentages pass without change.
        SqlP_coeficiente.Value = coeficiente
        SqlCm.Parameters.Add(SqlP_coeficiente)

        Dim SqlP_porcentajelineal As New SqlClient.SqlParameter("@porcentajelineal", SqlDbType.Float)
        SqlP_porcentajelineal.Value = porcentajelineal
        SqlCm.Parameters.Add(SqlP_porcentajelineal)

        Dim SqlP_fechabaja As New SqlClient.SqlParameter("@fechabaja", SqlDbType.DateTime)
        SqlP_fechabaja.Value = fechabaja
        SqlCm.Parameters.Add(SqlP_fechabaja)

        Dim SqlP_causabaja As New SqlClient.SqlParameter("@causabaja", SqlDbType.NChar)
        SqlP_causabaja.Value = causabaja
        SqlCm.Parameters.Add(SqlP_causabaja)


        Dim SqlP_ultimafec As New SqlClient.SqlParameter("@fecultimaamor", SqlDbType.DateTime)
        SqlP_ultimafec.Value = fecultimaamor
        SqlCm.Parameters.Add(SqlP_ultimafec)


        Dim SqlP_tipoamortizacion As New SqlClient.SqlParameter("@tipoamortizacion", SqlDbType.Int)
        SqlP_tipoamortizacion.Value = tipoamortizacion
        SqlCm.Parameters.Add(SqlP_tipoamortizacion)


        Dim SqlP_porcentajeamor As New SqlClient.SqlParameter("@porcetajeamoranual", SqlDbType.Float)
        ' The parameter name must match the procedure's declared name letter for letter, including
        ' its spelling.
        SqlP_porcentajeamor.Value = porcetajeamoranual
        SqlCm.Parameters.Add(SqlP_porcentajeamor)


        Dim SqlP_amortejerant As New SqlClient.SqlParameter("@amorejerant", SqlDbType.Money)
        SqlP_amortejerant.Value = amorejerant
        SqlCm.Parameters.Add(SqlP_amortejerant)

        Dim SqlP_amorejer As New SqlClient.SqlParameter("@amorejer", SqlDbType.Money)
        SqlP_amorejer.Value = amorejer
        SqlCm.Parameters.Add(SqlP_amorejer)

        Dim SqlP_concepto As New SqlClient.SqlParameter("@concepto", SqlDbType.NChar)
        SqlP_concepto.Value = concepto
        SqlCm.Parameters.Add(SqlP_concepto)


        Dim SqlP_cuota As New SqlClient.SqlParameter("@cuota", SqlDbType.Money)
        SqlP_cuota.Value = cuota
        SqlCm.Parameters.Add(SqlP_cuota)

        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada


    End Function
    ''' <summary>
    ''' Runs dbo.ges_NuevaEmpresa with a database name and two paths, and returns the procedure's
    ''' RETURN value. The paths are sent as text. If the procedure uses them as file locations, they
    ''' are resolved on the SQL Server machine, not on the client.
    ''' </summary>
    Public Function NuevaEmpresa(ByVal CadenaConexion As String, ByVal NombreBD As String, ByVal PathOrigenBD As String, ByVal PathDestinoBD As String) As Integer
        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)

        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado ges_NuevaEmpresa .
        SqlCm = New System.Data.SqlClient.SqlCommand

        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.ges_NuevaEmpresa"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.

        Dim SqlP1 As New SqlClient.SqlParameter("@NombreBD", SqlDbType.NVarChar)
        SqlP1.Value = NombreBD
        SqlCm.Parameters.Add(SqlP1)

        Dim SqlP_PathOri As New SqlClient.SqlParameter("@PathOrigenBD", SqlDbType.NVarChar)
        SqlP_PathOri.Value = PathOrigenBD
        SqlCm.Parameters.Add(SqlP_PathOri)

        Dim SqlP_PathDest As New SqlClient.SqlParameter("@PathDestinoDB", SqlDbType.NChar)
        ' The name "@PathDestinoDB" is what is bound, so it must match the procedure's parameter
        ' as it stands. It is typed NChar while the other two are NVarChar. No Size is given, so
        ' the length follows the value.
        SqlP_PathDest.Value = PathDestinoBD
        SqlCm.Parameters.Add(SqlP_PathDest)


        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Short

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada

    End Function
    ''' <summary>
    ''' Creates a company record through dbo.ges_CreaEmpresa and returns the procedure's RETURN
    ''' value. Unlike the other methods here, every text parameter has a fixed Size.
    ''' </summary>
    Public Function CreaEmpresa(ByVal CadenaConexion As String, ByVal NFiscal As String, ByVal NComercial As String, ByVal Ejer As Integer, ByVal Direc As String, _
                                   ByVal Poblac As String, ByVal CP As String, ByVal Provin As String, ByVal Telef As String, ByVal Fa As String, ByVal Cif As String, _
                                   ByVal FAlta As Date) As Integer

        'Crea una nueva empresa

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)

        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado ges_CreaEmpresa.
        SqlCm = New System.Data.SqlClient.SqlCommand

        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.ges_CreaEmpresa"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.

        Dim SqlP1 As New SqlClient.SqlParameter("@nombrefiscal", SqlDbType.Char, 100)
        ' When Size is set, SqlClient cuts a longer input value to that many characters before
        ' sending it, and no error is raised. Char is fixed-length, so shorter values are padded
        ' with spaces to the full width.
        SqlP1.Value = NFiscal
        SqlCm.Parameters.Add(SqlP1)

        Dim SqlP4 As New SqlClient.SqlParameter("@nombrecomercial", SqlDbType.Char, 100)
        SqlP4.Value = NComercial
        SqlCm.Parameters.Add(SqlP4)

        Dim SqlP5 As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ' Ejer goes as a plain int.
        SqlP5.Value = Ejer
        SqlCm.Parameters.Add(SqlP5)


        Dim SqlP_direc As New SqlClient.SqlParameter("@direccion", SqlDbType.Char, 50)
        SqlP_direc.Value = Direc
        SqlCm.Parameters.Add(SqlP_direc)

        Dim SqlP_poblac As New SqlClient.SqlParameter("@poblacion", SqlDbType.Char, 25)
        SqlP_poblac.Value = Poblac
        SqlCm.Parameters.Add(SqlP_poblac)


        Dim SqlP6 As New SqlClient.SqlParameter("@codpostal", SqlDbType.Char, 5)
        ' Size 5 keeps only the first five characters: "280011" would be sent as "28001".
        SqlP6.Value = CP
        SqlCm.Parameters.Add(SqlP6)

        Dim SqlP7 As New SqlClient.SqlParameter("@provincia", SqlDbType.Char, 50)
        SqlP7.Value = Provin
        SqlCm.Parameters.Add(SqlP7)

        Dim SqlP8 As New SqlClient.SqlParameter("@telefono", SqlDbType.Char, 15)
        SqlP8.Value = Telef
        SqlCm.Parameters.Add(SqlP8)

        Dim SqlP9 As New SqlClient.SqlParameter("@fax", SqlDbType.Char, 15)
        SqlP9.Value = Fa
        SqlCm.Parameters.Add(SqlP9)

        Dim SqlP2 As New SqlClient.SqlParameter("@nif", SqlDbType.Char, 15)
        ' The tax identifier is limited to 15 characters, the same as the phone and fax fields.
        SqlP2.Value = Cif
        SqlCm.Parameters.Add(SqlP2)


        Dim SqlP3 As New SqlClient.SqlParameter("@fecha_alta", SqlDbType.DateTime)
        ' FAlta must be within the DateTime range (1753..9999), or the call throws.
        SqlP3.Value = FAlta
        SqlCm.Parameters.Add(SqlP3)

        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP10 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The RETURN value is read by the name "@RETURN_VALUE" below, so the name here must match
        ' that string.
        SqlP10.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP10)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada

    End Function
    ''' <summary>
    ''' Adds a professional title through dbo.gestion_NuevaTitulo and returns the procedure's RETURN
    ''' value.
    ''' </summary>
    Public Function NuevoTitulo(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal acceso As String, ByVal formacion As String, ByVal atribuciones As String, ByVal experiencia As String, _
                                ByVal idgrupo As Integer, ByVal certificado As Boolean, ByVal feccertificado As Date, ByVal idcertificado As Integer) As Integer
        'añade un nuevo título

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevaTitulo.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevaTitulo"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.
        'Descripcion nvarchar(50),acceso ntext, formacion ntext,atribuciones ntext
        '@experiencia ntext, @idgrupo int, @certificado bit, @feccertificado datetime,
        '@idcertificado int

        Dim SqlP_Descripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        SqlP_Descripcion.Value = Descripcion
        SqlCm.Parameters.Add(SqlP_Descripcion)

        Dim SqlP_acceso As New SqlClient.SqlParameter("@acceso", SqlDbType.NText)
        ' NText with no Size accepts long text. The length is taken from each value, and the same
        ' applies to formacion, atribuciones and experiencia.
        SqlP_acceso.Value = acceso
        SqlCm.Parameters.Add(SqlP_acceso)

        Dim SqlP_formacion As New SqlClient.SqlParameter("@formacion", SqlDbType.NText)
        SqlP_formacion.Value = formacion
        SqlCm.Parameters.Add(SqlP_formacion)

        Dim SqlP_atribuciones As New SqlClient.SqlParameter("@atribuciones", SqlDbType.NText)
        SqlP_atribuciones.Value = atribuciones
        SqlCm.Parameters.Add(SqlP_atribuciones)

        Dim SqlP_experiencia As New SqlClient.SqlParameter("@experiencia", SqlDbType.NText)
        SqlP_experiencia.Value = experiencia
        SqlCm.Parameters.Add(SqlP_experiencia)

        Dim SqlP_grupo As New SqlClient.SqlParameter("@idgrupo", SqlDbType.Int)
        SqlP_grupo.Value = idgrupo
        SqlCm.Parameters.Add(SqlP_grupo)

        Dim SqlP_cert As New SqlClient.SqlParameter("@certificado", SqlDbType.Bit)
        SqlP_cert.Value = certificado
        ' True is sent as 1 and False as 0.
        SqlCm.Parameters.Add(SqlP_cert)

        Dim SqlP_feccert As New SqlClient.SqlParameter("@feccertificado", SqlDbType.DateTime)
        ' feccertificado is sent even when certificado is False. It must still be a date within
        ' the DateTime range, or the call throws.
        SqlP_feccert.Value = feccertificado
        SqlCm.Parameters.Add(SqlP_feccert)

        Dim SqlP_idcert As New SqlClient.SqlParameter("@idcertificado", SqlDbType.Int)
        SqlP_idcert.Value = idcertificado
        SqlCm.Parameters.Add(SqlP_idcert)


        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada


    End Function
    ''' <summary>
    ''' Adds a validity period through dbo.gestion_NuevaPlazo from three text values, and returns
    ''' the procedure's RETURN value.
    ''' </summary>
    Public Function NuevoPlazo(ByVal CadenaConexion As String, ByVal certificados As String, ByVal validez As String, ByVal reconocimientos As String) As Integer
        'añade un nuevo plazo

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevaPlazo.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevaPlazo"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.
        '@certificados nvarchar(50), @validez nvarchar(75), @reconocimientos nvarchar(50)

        Dim SqlP_certificados As New SqlClient.SqlParameter("@certificados", SqlDbType.NVarChar)
        ' NVarChar without Size takes its length from the value. Any length limit is enforced by
        ' the procedure's declaration, not here.
        SqlP_certificados.Value = certificados
        SqlCm.Parameters.Add(SqlP_certificados)

        Dim SqlP_validez As New SqlClient.SqlParameter("@validez", SqlDbType.NVarChar)
        SqlP_validez.Value = validez
        SqlCm.Parameters.Add(SqlP_validez)

        Dim SqlP_reconocimientos As New SqlClient.SqlParameter("@reconocimientos", SqlDbType.NVarChar)
        SqlP_reconocimientos.Value = reconocimientos
        SqlCm.Parameters.Add(SqlP_reconocimientos)

        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada


    End Function
    ''' <summary>
    ''' Adds an area dialling code through dbo.gestion_NuevaIndicativo, and returns the procedure's
    ''' RETURN value.
    ''' </summary>
    Public Function NuevoIndicativo(ByVal CadenaConexion As String, ByVal provincia As String, ByVal indicativo As String) As Integer
        'añade un nuevo indicativo de provincia

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevaIndicativo.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevaIndicativo"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.
        '@provincia nvarchar(50), @indicativo nvarchar(75)


        Dim SqlP_provincia As New SqlClient.SqlParameter("@provincia", SqlDbType.NVarChar)
        SqlP_provincia.Value = provincia
        SqlCm.Parameters.Add(SqlP_provincia)

        Dim SqlP_indicativo As New SqlClient.SqlParameter("@indicativo", SqlDbType.NVarChar)
        ' The code is passed as text, so its characters arrive unchanged, including any leading
        ' zeros.
        SqlP_indicativo.Value = indicativo
        SqlCm.Parameters.Add(SqlP_indicativo)


        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Integer

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada


    End Function
    ''' <summary>
    ''' Adds a classification through dbo.gestion_NuevoClasificacion, and returns the procedure's
    ''' RETURN value. The code is supplied by the caller and is not generated here.
    ''' </summary>
    Public Function NuevoClasificacion(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal Descripcion As String, ByVal lista As Integer) As Integer
        'añade una nueva clasificación

        Dim SqlC As SqlClient.SqlConnection
        Dim SqlCm As SqlClient.SqlCommand

        ' Inicializar conexión.
        SqlC = New System.Data.SqlClient.SqlConnection(CadenaConexion)


        Try
            If SqlC.State <> ConnectionState.Open Then
                SqlC.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Almacena datos mediante el procedimiento almacenado gestion_NuevoClasificacion.
        SqlCm = New System.Data.SqlClient.SqlCommand


        SqlCm.Connection = SqlC

        ' Especificar que el nombre del procedimiento almacenado está en la 
        ' propiedad CommandText. Especificar que el tipo de comando es que 
        ' se ejecutará un procedimiento almacenado.
        SqlCm.CommandText = "dbo.gestion_NuevoClasificacion"
        SqlCm.CommandType = CommandType.StoredProcedure

        ' Añadir los parámetros de entrada necesarios.
        ' Dar valores a los parámetros de entrada.
        '@codigo int, @Descripcion nvarchar(50), @idlista int

        Dim SqlP_codigo As New SqlClient.SqlParameter("@codigo", SqlDbType.Int)
        SqlP_codigo.Value = codigo
        SqlCm.Parameters.Add(SqlP_codigo)

        Dim SqlP_desc As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        SqlP_desc.Value = Descripcion
        SqlCm.Parameters.Add(SqlP_desc)

        Dim SqlP_lista As New SqlClient.SqlParameter("@idlista", SqlDbType.Int)
        ' lista is sent under the name "@idlista", and that name must match the procedure's
        ' parameter.
        SqlP_lista.Value = lista
        SqlCm.Parameters.Add(SqlP_lista)


        ' Añadir el parámetro de salida que contiene el estado de devolución desde 
        ' el procedimiento almacenado.

        ' El parámetro @RETURN_VALUE es un parámetro de salida especial.
        Dim SqlP3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The RETURN value is filled in only after ExecuteNonQuery, and it is read below by this
        ' same name.
        SqlP3.Direction = ParameterDirection.ReturnValue
        SqlCm.Parameters.Add(SqlP3)


        'usamos execute no query
        Try
            SqlCm.ExecuteNonQuery()
        Catch
            SqlC.Close()
            Throw
        End Try
        Dim FinEntrada As Short

        ' Fijar la variable FinEntrada en el valor de los parámetros return. 
        FinEntrada = SqlCm.Parameters("@RETURN_VALUE").Value


        ' Cerrar la conexión.
        SqlC.Close()

        Return FinEntrada


    End Function
End Class
End Namespace
