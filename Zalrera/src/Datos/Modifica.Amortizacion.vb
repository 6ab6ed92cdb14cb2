' Updates one amortization record through a stored procedure and returns the integer that the
' procedure returns. The method opens its own connection from the given connection string and adds
' one typed parameter per argument. It runs the command and closes the connection in a Finally
' block. If the connection cannot be opened, the error is shown in a message box and then
' rethrown, so the caller still receives the SqlException.
Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Every argument is required because none is optional or nullable. A record with no baja date
    ''' still has to pass a real date in fechabaja.
    ''' </summary>
    Public Function ActualizaAmortizacion(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal descripcion As String, ByVal cuenta As String, ByVal FCompra As Date, _
    ByVal valorcompra As Double, ByVal proveedor As Integer, ByVal documento As String, ByVal ubicacion As String, ByVal usado As Boolean, ByVal ctadotacion As String, ByVal ctaacumulado As String, ByVal grupo As Integer, _
    ByVal tipo As Integer, ByVal anos As Integer, ByVal coeficiente As Double, ByVal porcentajelineal As Double, ByVal fechabaja As Date, ByVal causabaja As String, ByVal fecultimaamor As Date, _
    ByVal tipoamortizacion As Integer, ByVal porcetajeamoranual As Double, ByVal amorejerant As Double, ByVal amorejer As Double, ByVal concepto As String, ByVal cuota As Double) As Integer

        Dim conConexion As New SqlConnection(CadenaConexion)

        Try
            ' The connection was created on the line above, so it is normally Closed here, and
            ' this check just leads to Open.
            If conConexion.State <> ConnectionState.Open Then
                conConexion.Open()
            End If
        Catch ex As SqlException
            System.Windows.Forms.MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the original exception with its stack trace. This keeps the
            ' command from running on a connection that never opened.
            Throw
        End Try

        Dim sqlComando As New SqlCommand
        sqlComando.Connection = conConexion
        sqlComando.CommandText = "dbo.conta_ActualizaAmortizacion"
        sqlComando.CommandType = CommandType.StoredProcedure

        ' With CommandType.StoredProcedure, SqlClient matches parameters to the procedure by name.
        ' Each name must be spelled exactly as the procedure declares it, even where it looks
        ' misspelled, but the order of Add calls does not matter.
        Dim ParametroCodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        ParametroCodigo.Value = codigo
        sqlComando.Parameters.Add(ParametroCodigo)

        ' No Size is set, so SqlClient takes the size of each NChar parameter from the string's
        ' length. A Nothing string leaves Value unset, and the parameter is then sent without a
        ' value rather than as NULL.
        Dim Parametrodescripcion As New SqlParameter("@descripcion", SqlDbType.NChar)
        Parametrodescripcion.Value = descripcion
        sqlComando.Parameters.Add(Parametrodescripcion)

        Dim Parametrocuenta As New SqlParameter("@cuenta", SqlDbType.NChar)
        Parametrocuenta.Value = cuenta
        sqlComando.Parameters.Add(Parametrocuenta)

        Dim ParametrofechaCompra As New SqlParameter("@fechacompra", SqlDbType.DateTime)
        ParametrofechaCompra.Value = FCompra
        sqlComando.Parameters.Add(ParametrofechaCompra)

        ' The Double is sent as SQL money, which keeps only four decimal places.
        Dim ParametroValorcompra As New SqlParameter("@valorcompra", SqlDbType.Money)
        ParametroValorcompra.Value = valorcompra
        sqlComando.Parameters.Add(ParametroValorcompra)

        Dim Parametroproveedor As New SqlParameter("@idproveedor", SqlDbType.Int)
        Parametroproveedor.Value = proveedor
        sqlComando.Parameters.Add(Parametroproveedor)

        Dim Parametrodocumento As New SqlParameter("@documento", SqlDbType.NChar)
        Parametrodocumento.Value = documento
        sqlComando.Parameters.Add(Parametrodocumento)

        Dim Parametroubicacion As New SqlParameter("@ubicacion", SqlDbType.NChar)
        Parametroubicacion.Value = ubicacion
        sqlComando.Parameters.Add(Parametroubicacion)

        Dim Parametrousado As New SqlParameter("@usado", SqlDbType.Bit)
        Parametrousado.Value = usado
        sqlComando.Parameters.Add(Parametrousado)

        Dim Parametroctadotacion As New SqlParameter("@ctadotacion", SqlDbType.NChar)
        Parametroctadotacion.Value = ctadotacion
        sqlComando.Parameters.Add(Parametroctadotacion)

        Dim Parametroctaacumulado As New SqlParameter("@ctaacumulado", SqlDbType.NChar)
        Parametroctaacumulado.Value = ctaacumulado
        sqlComando.Parameters.Add(Parametroctaacumulado)

        Dim Parametrogrupo As New SqlParameter("@idgrupo", SqlDbType.Int)
        Parametrogrupo.Value = grupo
        sqlComando.Parameters.Add(Parametrogrupo)

        Dim Parametrotipo As New SqlParameter("@idtipo", SqlDbType.Int)
        Parametrotipo.Value = tipo
        sqlComando.Parameters.Add(Parametrotipo)

        Dim Parametroanos As New SqlParameter("@anos", SqlDbType.Int)
        Parametroanos.Value = anos
        sqlComando.Parameters.Add(Parametroanos)

        Dim Parametrocoeficiente As New SqlParameter("@coeficiente", SqlDbType.Float)
        Parametrocoeficiente.Value = coeficiente
        sqlComando.Parameters.Add(Parametrocoeficiente)

        Dim Parametroporcentajelineal As New SqlParameter("@porcentajelineal", SqlDbType.Float)
        Parametroporcentajelineal.Value = porcentajelineal
        sqlComando.Parameters.Add(Parametroporcentajelineal)

        ' A SQL DateTime cannot hold dates before 1753. Passing Date.MinValue here (year 1)
        ' therefore fails when the command executes, not when the parameter is added.
        Dim Parametrofechabaja As New SqlParameter("@fechabaja", SqlDbType.DateTime)
        Parametrofechabaja.Value = fechabaja
        sqlComando.Parameters.Add(Parametrofechabaja)

        Dim Parametrocausabaja As New SqlParameter("@causabaja", SqlDbType.NChar)
        Parametrocausabaja.Value = causabaja
        sqlComando.Parameters.Add(Parametrocausabaja)

        Dim Parametrofecultimaamor As New SqlParameter("@fecultimaamor", SqlDbType.DateTime)
        Parametrofecultimaamor.Value = fecultimaamor
        sqlComando.Parameters.Add(Parametrofecultimaamor)

        Dim Parametrotipoamortizacion As New SqlParameter("@tipoamortizacion", SqlDbType.Int)
        Parametrotipoamortizacion.Value = tipoamortizacion
        sqlComando.Parameters.Add(Parametrotipoamortizacion)

        Dim Parametroporcetajeamoranual As New SqlParameter("@porcetajeamoranual", SqlDbType.Float)
        Parametroporcetajeamoranual.Value = porcetajeamoranual
        sqlComando.Parameters.Add(Parametroporcetajeamoranual)

        Dim Parametroamorejerant As New SqlParameter("@amorejerant", SqlDbType.Money)
        Parametroamorejerant.Value = amorejerant
        sqlComando.Parameters.Add(Parametroamorejerant)

        Dim Parametroamorejer As New SqlParameter("@amorejer", SqlDbType.Money)
        Parametroamorejer.Value = amorejer
        sqlComando.Parameters.Add(Parametroamorejer)

        Dim Parametroconcepto As New SqlParameter("@concepto", SqlDbType.NChar)
        Parametroconcepto.Value = concepto
        sqlComando.Parameters.Add(Parametroconcepto)

        Dim Parametrocuota As New SqlParameter("@cuota", SqlDbType.Money)
        Parametrocuota.Value = cuota
        sqlComando.Parameters.Add(Parametrocuota)

        ' A ReturnValue-direction parameter receives the integer from the procedure's RETURN
        ' statement. Its name is only used to read it back below.
        Dim ParameRetorna As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParameRetorna.Direction = ParameterDirection.ReturnValue
        sqlComando.Parameters.Add(ParameRetorna)

        Try
            ' The row count from ExecuteNonQuery is discarded. The caller only gets the
            ' procedure's return value.
            sqlComando.ExecuteNonQuery()

            ' CShort narrows the value before it widens back to Integer. A return of 5 gives 5,
            ' but 40000 raises OverflowException, after which the Finally block still closes the
            ' connection.
            ActualizaAmortizacion = CShort(sqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the execution succeeds or throws.
            conConexion.Close()
        End Try
    End Function

End Class
End Namespace
