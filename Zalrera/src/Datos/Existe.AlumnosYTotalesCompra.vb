' Wraps a set of SQL Server stored procedures, each in its own function. Every function opens a
' fresh connection from the connection string Cadena, binds typed parameters, runs the procedure
' with ExecuteNonQuery and reads the answer from an output parameter. No connection, command or
' other state outlives a call, so the functions can be called in any order and independently of
' each other. A failure to open the connection is shown in a message box and then rethrown; a
' failure while executing is not shown and simply propagates once the Finally block has closed the
' connection. Numeric outputs that come back as DBNull become 0, while ExisteAlumno has no such
' guard.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Existe

    Public Function LeeImporteCuotaIRPF(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            ' A newly created connection starts closed, so Open runs here; an exception from it
            ' leaves the function before any command is built.
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            ' Only errors from opening are reported in a message box; Throw rethrows the same
            ' exception with its original stack trace, so the caller still has to handle it.
            MessageBox.Show(ex.Message)
            Throw

        End Try

        ' The command is built on every call and bound to the connection opened above; nothing is
        ' cached, so each call starts from an empty parameter list.
        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_ImporteCuotaIRPFR"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        ' DFecha and HFecha are sent as DateTime, including any time part the caller's Date values
        ' carry; how the range bounds are compared is left to the procedure.
        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmd.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmd.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmd.Parameters.Add(prmTipo)

        ' @Importe is declared InputOutput and seeded with 0, so the procedure receives a defined
        ' starting value rather than an unset parameter.
        Dim prmIMporte As New SqlParameter("@Importe", SqlDbType.Money)
        prmIMporte.Value = 0
        prmIMporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmIMporte)

        Dim prmValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmValue.Direction = Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValue)
        Try
            ' ExecuteNonQuery is enough because the answer arrives only through output parameters,
            ' not through a result set.
            cmd.ExecuteNonQuery()

            ' Setting the function name to 0 first makes 0 the result whenever @Importe comes back
            ' as DBNull.
            LeeImporteCuotaIRPF = 0
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                LeeImporteCuotaIRPF = cmd.Parameters("@Importe").Value
            End If
        Finally
            ' Finally closes the connection on every path. When ExecuteNonQuery throws, this still
            ' runs, no value is returned and the exception reaches the caller.
            Cn.Close()
        End Try

    End Function

    Public Function ExisteAlumno(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_ExisteAlumno"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        cmd.Parameters.Add(prmCodigo)

        ' No starting value is assigned to @Existe, unlike the total functions, which seed their
        ' outputs with 0.
        Dim prmex As New SqlParameter("@Existe", SqlDbType.Int)
        prmex.Direction = Data.ParameterDirection.InputOutput
        cmd.Parameters.Add(prmex)

        Dim prmValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        prmValue.Direction = Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValue)
        Try
            cmd.ExecuteNonQuery()

            ' The output is converted to Integer with no DBNull check, so the procedure must
            ' always set @Existe; a NULL there would make this conversion throw instead of
            ' yielding 0.
            ExisteAlumno = cmd.Parameters("@Existe").Value
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds a display name from the three NVarChar outputs of gestion_LeeNombreAlumno for the
    ''' code Codigo. Each part is trimmed, and the parts are joined with single spaces.
    ''' </summary>
    Public Function NombreAlumno(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_LeeNombreAlumno"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        cmd.Parameters.Add(prmCodigo)

        Dim prmNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' Variable-length output parameters need a size, and none is set here, so ADO.NET infers
        ' it from this 250-space seed; each returned part is therefore capped at 250 characters.
        ' The same holds for both surnames below.
        prmNombre.Value = Space(250)
        prmNombre.Direction = Data.ParameterDirection.InputOutput
        cmd.Parameters.Add(prmNombre)

        Dim prmApellido1 As New SqlParameter("@Apellido1", SqlDbType.NVarChar)
        prmApellido1.Value = Space(250)
        prmApellido1.Direction = Data.ParameterDirection.InputOutput
        cmd.Parameters.Add(prmApellido1)

        Dim prmApellido2 As New SqlParameter("@Apellido2", SqlDbType.NVarChar)
        prmApellido2.Value = Space(250)
        prmApellido2.Direction = Data.ParameterDirection.InputOutput
        cmd.Parameters.Add(prmApellido2)

        ' Empty-string defaults stand in for any part that comes back as DBNull, so the
        ' concatenation at the end never meets a null.
        Dim aNombre As String = ""
        Dim aApellido1 As String = ""
        Dim aApellido2 As String = ""
        Try
            cmd.ExecuteNonQuery()

            ' Each output is copied only when it is not DBNull; otherwise its empty default from
            ' above is kept.
            If Not IsDBNull(cmd.Parameters("@Nombre").Value) Then aNombre = cmd.Parameters("@Nombre").Value
            If Not IsDBNull(cmd.Parameters("@Apellido1").Value) Then aApellido1 = cmd.Parameters("@Apellido1").Value
            If Not IsDBNull(cmd.Parameters("@Apellido2").Value) Then aApellido2 = cmd.Parameters("@Apellido2").Value
        Finally
            Cn.Close()
        End Try
        ' Trim removes seed padding and stray spaces, but empty parts keep their separators. For
        ' example, Nombre "Ana", Apellido1 "Ruiz" and a NULL Apellido2 give "Ana Ruiz " with a
        ' trailing space, and three NULL parts give two spaces.
        NombreAlumno = aNombre.Trim & " " & aApellido1.Trim & " " & aApellido2.Trim

    End Function

    Public Function TotalTipoPedidoCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
    ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaTotalPedidoCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        ' Char is a fixed-length type, but no size is given, so the size is taken from the length
        ' of Serie itself; a one-character Serie is sent as Char(1).
        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        ' Numero arrives as an Integer but is sent with the Decimal SQL type, which holds every
        ' Integer value exactly; each total function below does the same.
        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmIva As New SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        cmd.Parameters.Add(prmIva)

        ' @Total is a Float output seeded with 0, and Float maps directly onto the Double return
        ' type.
        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            ' Zero is the result when the procedure leaves @Total NULL.
            TotalTipoPedidoCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                TotalTipoPedidoCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try


    End Function

    Public Function CalculaImporteTotalAlbaranCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaImporteTotalAlbaranCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        ' Every total function in this class seeds its InputOutput @Total with 0 and falls back to
        ' 0 on DBNull, so callers cannot tell a NULL total from a real zero.
        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaImporteTotalAlbaranCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaImporteTotalAlbaranCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same shape as CalculaImporteTotalAlbaranCompra, but calls
    ''' gestion_CalculaImporteTotalPedidoCompra with the same four-part key and types. The whole
    ''' calculation happens on the server.
    ''' </summary>
    Public Function CalculaImporteTotalPedidoCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaImporteTotalPedidoCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaImporteTotalPedidoCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaImporteTotalPedidoCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Passes the same four-part key and parameter types as CalculaImporteTotalAlbaranCompra, but
    ''' to gestion_CalculaEntregadoTotalAlbaranCompra. Only the procedure name differs, so both
    ''' answers come from the server and nothing is computed here.
    ''' </summary>
    Public Function CalculaEntregadoTotalAlbaranCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaEntregadoTotalAlbaranCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaEntregadoTotalAlbaranCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaEntregadoTotalAlbaranCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Pairs with CalculaImporteTotalPedidoCompra: identical inputs and output handling, but a
    ''' different procedure, gestion_CalculaEntregadoTotalPedidoCompra.
    ''' </summary>
    Public Function CalculaEntregadoTotalPedidoCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaEntregadoTotalPedidoCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaEntregadoTotalPedidoCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaEntregadoTotalPedidoCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    Public Function CalculaImporteTotalFacturaCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
    ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaImporteTotalFacturaCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaImporteTotalFacturaCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaImporteTotalFacturaCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Companion of CalculaImporteTotalFacturaCompra that calls
    ''' gestion_CalculaEntregadoTotalFacturaCompra. The parameter names, types and NULL handling are
    ''' unchanged.
    ''' </summary>
    Public Function CalculaEntregadoTotalFacturaCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, _
   ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_CalculaEntregadoTotalFacturaCompra"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmCentro As New SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        cmd.Parameters.Add(prmCentro)

        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmTotal As New SqlParameter("@Total", SqlDbType.Float)
        prmTotal.Value = 0
        prmTotal.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmTotal)
        Try
            cmd.ExecuteNonQuery()

            CalculaEntregadoTotalFacturaCompra = 0
            If Not IsDBNull(cmd.Parameters("@Total").Value) Then
                CalculaEntregadoTotalFacturaCompra = cmd.Parameters("@Total").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    Public Function LeeImporteCuotaIVAS(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_ImporteCuotaIVAS"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmd.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmd.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmd.Parameters.Add(prmTipo)

        ' As in the other amount readers, @Importe is Money on the SQL side, so its value is
        ' converted to Double on return.
        Dim prmIMporte As New SqlParameter("@Importe", SqlDbType.Money)
        prmIMporte.Value = 0
        prmIMporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmIMporte)

        Dim prmValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmValue.Direction = Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValue)
        Try
            cmd.ExecuteNonQuery()

            LeeImporteCuotaIVAS = 0
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                LeeImporteCuotaIVAS = cmd.Parameters("@Importe").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same flow as LeeImporteCuotaIRPF, but calls gestion_ImporteCuotaREQS. Note that the function
    ''' name ends in Compra while the procedure name ends in S.
    ''' </summary>
    Public Function LeeImporteCuotaREQCompra(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_ImporteCuotaREQS"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmd.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmd.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmd.Parameters.Add(prmTipo)

        Dim prmIMporte As New SqlParameter("@Importe", SqlDbType.Money)
        prmIMporte.Value = 0
        prmIMporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmIMporte)

        Dim prmValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmValue.Direction = Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValue)
        Try
            cmd.ExecuteNonQuery()

            LeeImporteCuotaREQCompra = 0
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                LeeImporteCuotaREQCompra = cmd.Parameters("@Importe").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Mirrors LeeImporteCuotaIRPF except for the procedure: this function calls
    ''' gestion_ImporteCuotaIRPFS, while the other calls gestion_ImporteCuotaIRPFR. The two can
    ''' therefore return different amounts for the same dates and Tipo.
    ''' </summary>
    Public Function LeeImporteCuotaIRPFCompra(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim Cn As New System.Data.SqlClient.SqlConnection(Cadena)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = Cn
        cmd.CommandText = "dbo.gestion_ImporteCuotaIRPFS"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim prmDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        cmd.Parameters.Add(prmDFecha)

        Dim prmHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        cmd.Parameters.Add(prmHFecha)

        Dim prmTipo As New SqlParameter("@tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cmd.Parameters.Add(prmTipo)

        Dim prmIMporte As New SqlParameter("@Importe", SqlDbType.Money)
        prmIMporte.Value = 0
        prmIMporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmIMporte)

        Dim prmValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmValue.Direction = Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValue)
        Try
            cmd.ExecuteNonQuery()

            ' Zero stands in for a NULL @Importe here too, and a failed execution still closes the
            ' connection in the Finally block below.
            LeeImporteCuotaIRPFCompra = 0
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                LeeImporteCuotaIRPFCompra = cmd.Parameters("@Importe").Value
            End If
        Finally
            Cn.Close()
        End Try

    End Function
End Class
End Namespace
