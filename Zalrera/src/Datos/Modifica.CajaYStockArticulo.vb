' Both functions run a SQL Server stored procedure and return its integer return code, or 0 when
' that code is null. Each call builds a new SqlConnection from the given connection string and a
' command of type StoredProcedure. It adds one typed parameter per argument plus a ReturnValue
' parameter, then executes the command and closes the connection in a Finally block. ActualizaCaja
' passes a cash-box record's fields to dbo.gestion_ActualizaCaja. ActualizaStockArticulo passes an
' article's current stock for a centre and warehouse to dbo.gestion_ActualizaStockActualArticulo.
' No state is kept between calls, so they can be made in any order.
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' fechacaja and fechacierre go to the procedure as DateTime, with their time part included.
    ''' Any exception from executing the procedure reaches the caller after the connection is
    ''' closed.
    ''' </summary>
    Public Function ActualizaCaja(ByVal CadenaConexion As String, ByVal idcaja As Integer, ByVal descripcion As String, ByVal fechacaja As Date, _
                          ByVal fechacierre As Date, ByVal seriefactura As String, _
                         ByVal nfactura As Integer, ByVal prinumero As Integer, ByVal ultnumero As Integer, ByVal seriet As String, ByVal seriealbaran As String, ByVal nalbaran As Integer) As Integer
        Dim dbConnection As New SqlConnection(CadenaConexion)
        'especificamos el procedimeinto a utilizar
        If dbConnection.State <> ConnectionState.Open Then
            Try
                ' A failed open shows the message and is then passed on to the caller.
                dbConnection.Open()
            Catch sqlex As SqlException
                MessageBox.Show(sqlex.Message)
                ' Throw with no argument rethrows the same SqlException with its original stack
                ' trace.
                Throw
            End Try
        End If
        Dim dbCommand As New SqlCommand()

        dbCommand.Connection = dbConnection
        dbCommand.CommandText = "dbo.gestion_ActualizaCaja"
        dbCommand.CommandType = CommandType.StoredProcedure

        ' add parameters used by the stored procedure
        Dim pIdCaja As SqlParameter = New SqlParameter("@idcaja", SqlDbType.Int)
        pIdCaja.Value = idcaja
        dbCommand.Parameters.Add(pIdCaja)

        ' NVarChar and Char parameters are created without a size, so SqlClient infers the size
        ' from the length of the value assigned.
        Dim pDescripcion As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        pDescripcion.Value = descripcion
        dbCommand.Parameters.Add(pDescripcion)

        Dim pfechacaja As SqlParameter = New SqlParameter("@fechacaja", SqlDbType.DateTime)
        pfechacaja.Value = fechacaja
        dbCommand.Parameters.Add(pfechacaja)

        Dim pfechacierre As SqlParameter = New SqlParameter("@fechacierre", SqlDbType.DateTime)
        pfechacierre.Value = fechacierre
        dbCommand.Parameters.Add(pfechacierre)

        Dim pseriefactura As SqlParameter = New SqlParameter("@seriefactura", SqlDbType.Char)
        pseriefactura.Value = seriefactura
        dbCommand.Parameters.Add(pseriefactura)

        Dim pnfactura As SqlParameter = New SqlParameter("@nfactura", SqlDbType.Int)
        pnfactura.Value = nfactura
        dbCommand.Parameters.Add(pnfactura)

        Dim pprinumero As SqlParameter = New SqlParameter("@prinumero", SqlDbType.Int)
        pprinumero.Value = prinumero
        dbCommand.Parameters.Add(pprinumero)

        Dim pultnumero As SqlParameter = New SqlParameter("@ultnumero", SqlDbType.Int)
        pultnumero.Value = ultnumero
        dbCommand.Parameters.Add(pultnumero)

        Dim pseriet As SqlParameter = New SqlParameter("@seriet", SqlDbType.Char)
        pseriet.Value = seriet
        dbCommand.Parameters.Add(pseriet)

        Dim pseriealbaran As SqlParameter = New SqlParameter("@seriealbaan", SqlDbType.Char)
        pseriealbaran.Value = seriealbaran
        dbCommand.Parameters.Add(pseriealbaran)

        Dim pnalbaran As SqlParameter = New SqlParameter("@nalbaran", SqlDbType.Int)
        pnalbaran.Value = nalbaran
        dbCommand.Parameters.Add(pnalbaran)

        ' This parameter receives the value of the procedure's RETURN statement after
        ' ExecuteNonQuery, rather than sending any value in.
        Dim pReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturnValue.Direction = ParameterDirection.ReturnValue
        dbCommand.Parameters.Add(pReturnValue)

        ' resultado stays 0 when the return value is DBNull, so a result of 0 cannot be told apart
        ' from a procedure that returned nothing.
        Dim resultado As Integer = 0
        Try
            dbCommand.ExecuteNonQuery()

            If Not IsDBNull(dbCommand.Parameters("@RETURN_VALUE").Value) Then resultado = CShort(dbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Running the cleanup in Finally means the command and connection are released even
            ' when ExecuteNonQuery throws.
            dbCommand.Dispose()
            dbConnection.Close()
        End Try
        Return resultado

    End Function

    ''' <summary>
    ''' Stores actual as a Float, double precision, for the article idcodigo in the given Centro and
    ''' Almacen. The return code is obtained the same way as in ActualizaCaja.
    ''' </summary>
    Public Function ActualizaStockArticulo(ByVal CadenaConexion As String, ByVal idcodigo As String, ByVal Centro As Integer, ByVal Almacen As Integer, ByVal actual As Double) As Integer
        Dim dbConnection As New SqlConnection(CadenaConexion)
        'especificamos el procedimeinto a utilizar
        If dbConnection.State <> ConnectionState.Open Then
            Try
                dbConnection.Open()
            Catch sqlex As SqlException
                MessageBox.Show(sqlex.Message)
                Throw
            End Try
        End If
        ' The command carries only the four arguments and the return value, in the order the
        ' procedure's parameter names are bound.
        Dim dbCommand As New SqlCommand()

        dbCommand.Connection = dbConnection
        dbCommand.CommandText = "dbo.gestion_ActualizaStockActualArticulo"
        dbCommand.CommandType = CommandType.StoredProcedure

        ' add parameters used by the stored procedure
        Dim pIdCaja As SqlParameter = New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        pIdCaja.Value = idcodigo
        dbCommand.Parameters.Add(pIdCaja)

        Dim pCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        pCentro.Value = Centro
        dbCommand.Parameters.Add(pCentro)

        Dim pAlmacen As SqlParameter = New SqlParameter("@Almacen", SqlDbType.Int)
        pAlmacen.Value = Almacen
        dbCommand.Parameters.Add(pAlmacen)

        Dim pactual As SqlParameter = New SqlParameter("@actual", SqlDbType.Float)
        pactual.Value = actual
        dbCommand.Parameters.Add(pactual)

        Dim pReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturnValue.Direction = ParameterDirection.ReturnValue
        dbCommand.Parameters.Add(pReturnValue)


        Dim resultado As Integer = 0
        Try
            dbCommand.ExecuteNonQuery()

            If Not IsDBNull(dbCommand.Parameters("@RETURN_VALUE").Value) Then resultado = CShort(dbCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Only the connection is closed here, and an exception from the execute step still
            ' propagates to the caller.
            dbConnection.Close()
        End Try
        Return resultado

    End Function



End Class

End Namespace
