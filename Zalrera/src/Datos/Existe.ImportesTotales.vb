' Reads single values from SQL Server stored procedures for the partial class Existe: amount
' totals, delivered totals, an account result code, an account name and account balances. Every
' method follows the same path. It opens its own SqlConnection from the Cadena connection string,
' builds a StoredProcedure command with typed parameters and runs it with ExecuteNonQuery. It then
' reads the result from an output parameter or from the procedure's return value. No state is
' shared between methods and no call order is needed, because each call creates and closes its own
' connection.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.String

Namespace Datos
Partial Public Class Existe

    Public Function LeeImporteTotalAlbaranes(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            ' A failed open is reported in a message box and then passed on to the caller.
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        ' The command is built only after the open has succeeded, because ExecuteNonQuery needs an
        ' open connection and reuses this one rather than opening another.
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteTotalAlbaranes"
        cmddel.CommandType = CommandType.StoredProcedure

        ' Ejercicio is passed through unchanged as an Int, with no range check on this side.
        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        ' Zero and negative customer codes are normalised to 0 before sending, so -3 and 0 reach
        ' the procedure as the same value, while 15 is sent as 15. What a filter of 0 selects is
        ' decided inside the procedure. IIf evaluates both branches and returns Object, which is
        ' harmless here because both branches are plain values.
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        ' Declared InputOutput so the procedure can write the total back. SqlDbType.Float maps to
        ' a .NET Double, which matches the function's return type with no precision loss.
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            ' If the procedure itself raises an error, the SqlException propagates to the caller
            ' without a message box. The Finally block still closes the connection.
            cmddel.ExecuteNonQuery()
            ' The default of 0 is set before the check, so a NULL total returns 0 instead of
            ' failing when DBNull is converted to Double.
            LeeImporteTotalAlbaranes = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteTotalAlbaranes = cmddel.Parameters("@Importe").Value
        Finally
            ' Closing in Finally returns the connection to the SqlClient pool whether the read
            ' succeeded or threw.
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteTotalAlbaranesCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteTotalAlbaranesCompras"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteTotalAlbaranesCompra = 0
            ' A DBNull total becomes 0. Any other value is converted implicitly from Object to
            ' Double on assignment.
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteTotalAlbaranesCompra = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteTotalFacturas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteTotalFacturas"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteTotalFacturas = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteTotalFacturas = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteTotalFacturasCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteTotalFacturasCompras"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        ' The value is normalised exactly as in the other functions: anything at or below 0
        ' becomes 0.
        Dim prmCliente As New SqlParameter("@Proveedor", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteTotalFacturasCompras = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteTotalFacturasCompras = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteEntregadoTotalAlbaranes(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteEntregadoTotalAlbaranes"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteEntregadoTotalAlbaranes = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteEntregadoTotalAlbaranes = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteEntregadoTotalAlbaranesCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteEntregadoTotalAlbaranesCompras"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteEntregadoTotalAlbaranesCompras = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteEntregadoTotalAlbaranesCompras = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same flow, but the procedure called is dbo.gestion_ImporteEntregadoTotalFactura, in the
    ''' singular. Searching the database for the function's plural name will not find it.
    ''' </summary>
    Public Function LeeImporteEntregadoTotalFacturas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteEntregadoTotalFactura"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteEntregadoTotalFacturas = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteEntregadoTotalFacturas = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeImporteEntregadoTotalFacturasCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.gestion_ImporteEntregadoTotalFacturaCompras"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCliente As New SqlParameter("@Proveedor", SqlDbType.Int)
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmddel.Parameters.Add(prmCliente)

        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmImporte)

        Try
            cmddel.ExecuteNonQuery()
            LeeImporteEntregadoTotalFacturasCompras = 0
            If Not IsDBNull(cmddel.Parameters("@Importe").Value) Then LeeImporteEntregadoTotalFacturasCompras = cmddel.Parameters("@Importe").Value
        Finally
            cnn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns the integer that dbo.conta_LeeCuentaContable passes back with its RETURN statement,
    ''' read through a ReturnValue parameter rather than an output parameter.
    ''' </summary>
    Public Function LeeCuentaContable(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, ByVal Tipo As Integer) As Integer
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.conta_LeeCuentaContable"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        ' No Size is set on this Char parameter, so SqlClient infers the length from the Cuenta
        ' string being sent.
        Dim prmCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        prmCuenta.Value = Cuenta
        cmddel.Parameters.Add(prmCuenta)

        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmddel.Parameters.Add(prmTipo)

        ' The ReturnValue direction is what binds this parameter to the procedure's RETURN value.
        ' Its name only serves as the key for reading the value back after execution.
        Dim _parameter As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        _parameter.Direction = ParameterDirection.ReturnValue
        cmddel.Parameters.Add(_parameter)

        Try
            cmddel.ExecuteNonQuery()
            ' CShort narrows the result to Short before it widens back to Integer. A return value
            ' of 123 comes back as 123, but 40000 lies outside -32768 to 32767 and raises
            ' OverflowException after the connection is closed.
            LeeCuentaContable = CShort(cmddel.Parameters("@RETURN_VALUE").Value)
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeNombreCuentaContable(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, ByVal Tipo As Integer) As String
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.conta_LeeNombreCuentaContable"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        prmCuenta.Value = Cuenta
        cmddel.Parameters.Add(prmCuenta)

        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmddel.Parameters.Add(prmTipo)

        Dim prmNombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        ' With no explicit Size, the 250-space starting value gives the parameter an inferred
        ' length of 250 characters. That is the room SqlClient reserves for the returned name.
        prmNombre.Value = Space(250)
        prmNombre.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmNombre)

        Try
            cmddel.ExecuteNonQuery()
            ' The empty default covers a NULL name, so callers never receive DBNull from this
            ' function.
            LeeNombreCuentaContable = ""
            If Not IsDBNull(cmddel.Parameters("@nombre").Value) Then LeeNombreCuentaContable = cmddel.Parameters("@nombre").Value
        Finally
            cnn.Close()
        End Try
    End Function
    Public Function LeeSaldoCuentaContable(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, ByVal Tipo As Integer) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.conta_LeeSaldoCuentaContable"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmEmpresa As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEmpresa.Value = Ejercicio
        cmddel.Parameters.Add(prmEmpresa)

        Dim prmCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        prmCuenta.Value = Cuenta
        cmddel.Parameters.Add(prmCuenta)

        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmddel.Parameters.Add(prmTipo)

        ' Money output values come back as Decimal and are converted to Double when they are
        ' assigned to the debe and haber locals.
        Dim prmDebe As New SqlParameter("@Debe", SqlDbType.Money)
        prmDebe.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmDebe)

        Dim prmHaber As New SqlParameter("@Haber", SqlDbType.Money)
        prmHaber.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmHaber)

        ' Both locals start at 0, so a NULL side counts as zero. For example, Debe NULL with Haber
        ' 80 returns -80.
        Dim debe As Double = 0
        Dim haber As Double = 0
        Try
            cmddel.ExecuteNonQuery()
            ' This assignment to the function name is superseded by the explicit Return below,
            ' which always sends back debe minus haber.
            LeeSaldoCuentaContable = 0
            If Not IsDBNull(cmddel.Parameters("@Debe").Value) Then debe = cmddel.Parameters("@Debe").Value
            If Not IsDBNull(cmddel.Parameters("@Haber").Value) Then haber = cmddel.Parameters("@Haber").Value
        Finally
            cnn.Close()
        End Try
        ' The subtraction sits after the Try block. When ExecuteNonQuery throws, the exception
        ' leaves the function before this line runs, so no partial balance is returned.
        Return debe - haber
    End Function
    ''' <summary>
    ''' Same Debe-minus-Haber balance as LeeSaldoCuentaContable, but from
    ''' dbo.conta_LeeSaldoSubCuenta, filtered by the DFecha to HFecha range instead of an Ejercicio.
    ''' </summary>
    Public Function LeeSaldoSubCuentaContable(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.conta_LeeSaldoSubCuenta"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        prmCuenta.Value = Cuenta
        cmddel.Parameters.Add(prmCuenta)

        ' Both dates are sent as DateTime with whatever time portion the caller's Date carries.
        ' Whether a whole final day is included therefore depends on that time and on the
        ' comparison inside the procedure.
        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmddel.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmddel.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmddel.Parameters.Add(prmTipo)

        Dim prmDebe As New SqlParameter("@Debe", SqlDbType.Money)
        prmDebe.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmDebe)

        Dim prmHaber As New SqlParameter("@Haber", SqlDbType.Money)
        prmHaber.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmHaber)

        Dim debe As Double = 0
        Dim haber As Double = 0
        Try
            cmddel.ExecuteNonQuery()
            LeeSaldoSubCuentaContable = 0
            ' A NULL side stays at its starting 0, exactly as in LeeSaldoCuentaContable.
            If Not IsDBNull(cmddel.Parameters("@Debe").Value) Then debe = cmddel.Parameters("@Debe").Value
            If Not IsDBNull(cmddel.Parameters("@Haber").Value) Then haber = cmddel.Parameters("@Haber").Value
        Finally
            cnn.Close()
        End Try
        ' Only reached after a successful execution; for example, Debe 300 and Haber 450 give
        ' -150.
        Return debe - haber
    End Function
    Public Function LeeSaldoDebeAnteriorSubCuentaContable(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Modo As Integer, ByVal Tipo As Integer) As Double
        Dim cnn As New SqlConnection(Cadena)
        Try
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmddel As New SqlCommand
        cmddel.Connection = cnn
        cmddel.CommandText = "dbo.conta_LeeSaldoDebeAnteriorSubCuenta"
        cmddel.CommandType = CommandType.StoredProcedure

        Dim prmCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        prmCuenta.Value = Cuenta
        cmddel.Parameters.Add(prmCuenta)

        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmddel.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmddel.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmddel.Parameters.Add(prmTipo)

        ' The only output declared is InputOutput Money; its Decimal result is converted to Double
        ' below.
        Dim prmDebe As New SqlParameter("@Debe", SqlDbType.Money)
        prmDebe.Direction = ParameterDirection.InputOutput
        cmddel.Parameters.Add(prmDebe)

        Try
            cmddel.ExecuteNonQuery()
            LeeSaldoDebeAnteriorSubCuentaContable = 0
            ' A NULL Debe yields 0; any other value is converted from Decimal to Double on
            ' assignment.
            If Not IsDBNull(cmddel.Parameters("@Debe").Value) Then LeeSaldoDebeAnteriorSubCuentaContable = cmddel.Parameters("@Debe").Value
        Finally
            cnn.Close()
        End Try
    End Function
End Class
End Namespace
